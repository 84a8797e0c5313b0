' Abstract row class for one tblInterestType record, holding each column in a protected backing
' field behind a property. Every setter acts only when the new value differs: it passes the old
' and new value to ValueChanged, stores the value, then raises the field's Changed event unless
' _bSuppressDirty is set. Child rows from tblInterestTypeDisbursement are loaded lazily on first
' read and cached. Changing InterestTypeID or disposing the item clears that cache. The globals
' object falls back to the shared CourtDataLayer instance whenever no separate one was stored.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Abstract, but the child-collection property casts Me to cInterestType, so that getter throws
''' InvalidCastException for any other concrete subclass.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblInterestType", "Stores different county specific interest types and all data associated with the interest.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestType", CollectionClassName:="cInterestTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores different county specific interest types and all data associated with the interest. - Individual Row Class for the tblInterestType Table")> _
Public MustInherit Class cBaseInterestType
	Inherits FENRIZABaseClassItem


#Region "Declarations"

    ''' <summary>
    ''' Holds a globals object only when the constructor received one that is distinct from the
    ''' shared instance; Nothing here means the shared globals apply.
    ''' </summary>
    Protected _GlobalClass As cGlobal
	Protected _InterestTypeID As Integer = 0
	Protected _Description As String = String.Empty
	Protected _InterestType As Short = 0
	Protected _InterestDisbursementType As Short = 0
	Protected _PercentageRateType As Short = 0
	Protected _PercentageRate As Decimal = 0
	Protected _Lien As Boolean = False
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Assigning Nothing to a Date gives Date.MinValue, so both audit dates start at that value
	''' until loaded or set; the getdate() defaults in the attributes describe the database column,
	''' not this field.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing
	Protected _SynchronizeWithJudgmentDate As Boolean = False
	Protected _DoNotAccrueInterest As Boolean = False

	''' <summary>
	''' Cached child collection for this row; Nothing means not loaded yet, and the next read of
	''' InterestTypeDisbursements rebuilds it.
	''' </summary>
	Protected _FKT_InterestTypeDisbursements As cInterestTypeDisbursements

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Callers always get a usable globals object: the stored one if present, otherwise the
			' shared one.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

#End Region


#Region "Constructors"


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' Passing Nothing or the shared globals leaves _GlobalClass as Nothing, so GlobalClass
        ' resolves to the shared object rather than keeping its own reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database is only overwritten when a distinct, non-null one is passed; otherwise _DB_
        ' keeps whatever the base constructor left.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the globals and database are in place.
        Init()
    End Sub

    ''' <summary>
    ''' No globals or database is stored here, so GlobalClass returns the shared instance for items
    ''' built this way.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

	Public Overrides Sub Init()

		MyBase.Init()
		' Marks the item as having a child table, matching the cascading InterestTypeDisbursements
		' collection below.
		_HasChildTable = True

	End Sub

#End Region

#Region "Parent Reference Functions "

	<Description("Parent Type Collection, if Available")> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.ListBindable(False)> _
	Public Overridable ReadOnly Property ParentInterestTypes() As cInterestTypes
		Get
			' DirectCast yields Nothing when there is no parent collection, but throws
			' InvalidCastException if the parent collection is some other type.
			Return DirectCast(ParentCollection, cInterestTypes)
		End Get
	End Property


#End Region


#Region "PrimaryKey"

	''' <summary>
	''' Shares the backing field with InterestTypeID, but this setter skips ValueChanged, the
	''' Changed event and the reset of the cached child collection.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _InterestTypeID
		End Get
		Set(ByVal value As Integer)
			_InterestTypeID = value
		End Set
	End Property
#End Region


#Region "Events"
	<Description("Event fired when the value in the ""InterestTypeID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event InterestTypeIDChanged As EventHandler
	<Description("Event fired when the value in the ""Description"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event DescriptionChanged As EventHandler
	<Description("Event fired when the value in the ""InterestType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event InterestTypeChanged As EventHandler
	<Description("Event fired when the value in the ""InterestDisbursementType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event InterestDisbursementTypeChanged As EventHandler
	<Description("Event fired when the value in the ""PercentageRateType"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event PercentageRateTypeChanged As EventHandler
	<Description("Event fired when the value in the ""PercentageRate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event PercentageRateChanged As EventHandler
	<Description("Event fired when the value in the ""Lien"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event LienChanged As EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
	<Description("Event fired when the value in the ""SynchronizeWithJudgmentDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event SynchronizeWithJudgmentDateChanged As EventHandler
	<Description("Event fired when the value in the ""DoNotAccrueInterest"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event DoNotAccrueInterestChanged As EventHandler
#End Region
	' END EVENTS


#Region "Standard Table Level Field Properties"

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PrimaryKey/Identity for tblInterestType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeID")> _
	<Category("Database Fields")> _
	<Description("PrimaryKey/Identity for tblInterestType")> _
	Public Overridable Property InterestTypeID() As Integer
		Get
			Return _InterestTypeID
		End Get
		Set(ByVal value As Integer)
			If _InterestTypeID <> value Then
				' The cache is dropped before the key changes, so the next read reloads the
				' disbursements for the new key instead of returning the old key's children.
				_FKT_InterestTypeDisbursements = Nothing
				' ValueChanged is called before the assignment so it still sees the previous value
				' as the old one.
				ValueChanged("InterestTypeID", _InterestTypeID, value)
				_InterestTypeID = value
				' While _bSuppressDirty is set, the event is skipped, but ValueChanged has already
				' been called and the field is still updated.
				If Not _bSuppressDirty Then RaiseEvent InterestTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
	<Category("Database Fields")> _
	<Description("Description")> _
	Public Overridable Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal value As String)
			' Normalizing Nothing lets the comparison and Length check below run without a null
			' reference.
			If value Is Nothing Then value = String.Empty
			' The comparison uses the untrimmed value, so storing "Abc " over "Abc" counts as a
			' change, reports "Abc " to ValueChanged, and still stores "Abc".
			If _Description <> value Then
				' The limit is checked before trimming. A 98-character text with three trailing
				' spaces (101 characters) throws even though the trimmed value would fit. A value
				' of Nothing is treated as an empty string.
				If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				' ValueChanged receives the untrimmed value, while the field keeps the trimmed
				' one.
				ValueChanged("Description", _Description, value)
				_Description = value.Trim
				If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The setter does no range check, so any Short is stored even though the column describes only
	''' 0, 1 and 2.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Interest Type 0 = NONE; 1 = SIMPLE; 2 = COMPOUND", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="InterestType")> _
	<Category("Database Fields")> _
	<Description("Interest Type 0 = NONE; 1 = SIMPLE; 2 = COMPOUND")> _
	Public Overridable Property InterestType() As Short
		Get
			Return _InterestType
		End Get
		Set(ByVal value As Short)
			If _InterestType <> value Then
				ValueChanged("InterestType", _InterestType, value)
				_InterestType = value
				If Not _bSuppressDirty Then RaiseEvent InterestTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="From cCaseFee.eIterestDisbursementType 0 = UserDetermined; 1 = ExistingDisbursement (UserDetermined = 1 or more disbursements  that totals all of the interest for the fee. ExistingDisbursement = 1 Disbursement per CaseFeeDisbursement which holds the interest accrued for the Disbursmeent.)", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="InterestDisbursementType")> _
	<Category("Database Fields")> _
	<Description("From cCaseFee.eIterestDisbursementType 0 = UserDetermined; 1 = ExistingDisbursement (UserDetermined = 1 or more disbursements  that totals all of the interest for the fee. ExistingDisbursement = 1 Disbursement per CaseFeeDisbursement which holds the interest accrued for the Disbursmeent.)")> _
	Public Overridable Property InterestDisbursementType() As Short
		Get
			Return _InterestDisbursementType
		End Get
		Set(ByVal value As Short)
			' Like the other non-key setters, this does not touch the cached child collection;
			' only InterestTypeID clears it.
			If _InterestDisbursementType <> value Then
				ValueChanged("InterestDisbursementType", _InterestDisbursementType, value)
				_InterestDisbursementType = value
				If Not _bSuppressDirty Then RaiseEvent InterestDisbursementTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Percentage Rate Type  0 = FixedUseTable (The interest rate used in accruals will be filled in by the application using tblinterestrate and the intereststartdate.  this interest rate will be used throughout the life of the interest.) 1 = VariableUseTable (The interest rate used in accruals will vary depending on tblinterest rate.) 2 = Fixed (The user will be allowed to enter the interest rate and that interest rate will be used to determine accruals throughout the life of the interest.)", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="PercentageRateType")> _
	<Category("Database Fields")> _
	<Description("Percentage Rate Type  0 = FixedUseTable (The interest rate used in accruals will be filled in by the application using tblinterestrate and the intereststartdate.  this interest rate will be used throughout the life of the interest.) 1 = VariableUseTable (The interest rate used in accruals will vary depending on tblinterest rate.) 2 = Fixed (The user will be allowed to enter the interest rate and that interest rate will be used to determine accruals throughout the life of the interest.)")> _
	Public Overridable Property PercentageRateType() As Short
		Get
			Return _PercentageRateType
		End Get
		Set(ByVal value As Short)
			' Values outside the three documented codes 0, 1 and 2 are accepted and stored as
			' given.
			If _PercentageRateType <> value Then
				ValueChanged("PercentageRateType", _PercentageRateType, value)
				_PercentageRateType = value
				If Not _bSuppressDirty Then RaiseEvent PercentageRateTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="if percentageratetype = fixed and this field has a value > 0, then this rate will be used on all casefeeinterests that use this interest type.", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="PercentageRate")> _
	<Category("Database Fields")> _
	<Description("if percentageratetype = fixed and this field has a value > 0, then this rate will be used on all casefeeinterests that use this interest type.")> _
	Public Overridable Property PercentageRate() As Decimal
		Get
			Return _PercentageRate
		End Get
		Set(ByVal value As Decimal)
			' Decimal comparison means 5 and 5.00 are equal here, so changing only the scale
			' raises no event and calls no ValueChanged.
			If _PercentageRate <> value Then
				ValueChanged("PercentageRate", _PercentageRate, value)
				_PercentageRate = value
				If Not _bSuppressDirty Then RaiseEvent PercentageRateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that this interest is a lien.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Lien")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate that this interest is a lien.")> _
	Public Overridable Property Lien() As Boolean
		Get
			Return _Lien
		End Get
		Set(ByVal value As Boolean)
			' Lien and the two flags below follow the same pattern: assigning the current value is
			' a no-op.
			If _Lien <> value Then
				ValueChanged("Lien", _Lien, value)
				_Lien = value
				If Not _bSuppressDirty Then RaiseEvent LienChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			' Audit fields use the same change tracking as data fields, so setting them marks the
			' item changed.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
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
		Set(ByVal value As Date)
			' Date comparison includes the time, so a value differing only by seconds counts as a
			' change.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the InterestStartDate should be kept in sync with the lien's judgement date.  This applies to lien interest only.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="SynchronizeWithJudgmentDate")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate that the InterestStartDate should be kept in sync with the lien's judgement date.  This applies to lien interest only.")> _
	Public Overridable Property SynchronizeWithJudgmentDate() As Boolean
		Get
			Return _SynchronizeWithJudgmentDate
		End Get
		Set(ByVal value As Boolean)
			' The setter stores the flag only; nothing here checks Lien or alters the interest
			' start date.
			If _SynchronizeWithJudgmentDate <> value Then
				ValueChanged("SynchronizeWithJudgmentDate", _SynchronizeWithJudgmentDate, value)
				_SynchronizeWithJudgmentDate = value
				If Not _bSuppressDirty Then RaiseEvent SynchronizeWithJudgmentDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that this interest type is a placeholder and should not create disbursements or accrue interest.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DoNotAccrueInterest")> _
	<Category("Database Fields")> _
	<Description("Flag to indicate that this interest type is a placeholder and should not create disbursements or accrue interest.")> _
	Public Overridable Property DoNotAccrueInterest() As Boolean
		Get
			Return _DoNotAccrueInterest
		End Get
		Set(ByVal value As Boolean)
			' Stored like any other flag; this class does not itself act on it when loading
			' disbursements.
			If _DoNotAccrueInterest <> value Then
				ValueChanged("DoNotAccrueInterest", _DoNotAccrueInterest, value)
				_DoNotAccrueInterest = value
				If Not _bSuppressDirty Then RaiseEvent DoNotAccrueInterestChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region


#Region "ForeignKeyChildProperties"

    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblInterestTypeDisbursement", "InterestTypeID", "tblInterestType", "InterestTypeID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblInterestType (Stores different county specific interest types and all data associated with the interest.) based on values of InterestTypeID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property InterestTypeDisbursements() As cInterestTypeDisbursements
		Get
			' Lazily builds the collection on first read and caches it until InterestTypeID
			' changes or the item is disposed.
			If _FKT_InterestTypeDisbursements Is Nothing Then
				' Passes the raw _GlobalClass field, which is Nothing when the shared globals are
				' in use, not the GlobalClass fallback.
				_FKT_InterestTypeDisbursements = New cInterestTypeDisbursements(Me._DB_, _GlobalClass)

				' A row with ID 0 or less gets an empty collection with no query. Because the ID
				' setter does not clear the cache, that empty collection stays cached after ID is
				' later assigned through ID, until InterestTypeID changes or Dispose runs.
				If ID > 0 Then
					' Column list and table name come from the child collection, and the key goes
					' in as a parameter. The SQL Server NOLOCK hint reads without shared locks, so
					' uncommitted rows can be returned.
					Dim sSQL As String = "SELECT " & _FKT_InterestTypeDisbursements.GetCSVListofDBFields & " FROM " & _FKT_InterestTypeDisbursements.GetTableName & " WITH (NOLOCK) WHERE InterestTypeID = @InterestTypeID"
					Dim dbCommand As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
					' InterestTypeID reads the same field as ID, so the query key matches the ID >
					' 0 check above.
					dbCommand.Parameters.Add(_DB.Param("@InterestTypeID", InterestTypeID))
					Try
						_FKT_InterestTypeDisbursements.Load(dbCommand)
					Catch
						_FKT_InterestTypeDisbursements = Nothing
						Throw
					Finally
						' The command is disposed whether the load succeeds or fails.
						dbCommand.Dispose()
					End Try
				End If
				' Parent links are set on both loaded and empty collections, so new child rows
				' added to an unsaved item still know their parent.
				_FKT_InterestTypeDisbursements.ParentItem = Me
				' This cast is what requires the concrete type to be cInterestType.
				_FKT_InterestTypeDisbursements.ParentInterestType = DirectCast(Me, cInterestType)
				' Runs only after both parent links are set, so the child collection is
				' initialized while already wired to this item.
				InitChildClass(_FKT_InterestTypeDisbursements)
			End If
			' Later reads return this same instance until the cache is cleared.
			Return _FKT_InterestTypeDisbursements
		End Get
	End Property

#End Region

    ''' <summary>
    ''' The base class disposes first, then the cached children and globals reference are dropped,
    ''' so a later read of InterestTypeDisbursements would rebuild the collection and GlobalClass
    ''' would return the shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_InterestTypeDisbursements = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
