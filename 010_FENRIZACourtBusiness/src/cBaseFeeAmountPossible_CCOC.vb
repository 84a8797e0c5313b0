' Holds one row of tblFeeAmountPossible as an abstract base item: a fee and statute fine group
' link, a speed-overage range, an effective-date range, and possible fine, fee and court-cost
' amounts. Each column has a protected backing field, a change event and an overridable property.
' Each setter ignores an assignment equal to the current value. Otherwise it reports the old and
' new values to ValueChanged, stores the new value, and raises that column's event unless
' _bSuppressDirty is set. Both constructors end in Init, and the global object falls back to
' CourtDataLayer.GlobalsShared whenever no distinct one was supplied.
Option Strict On
Option Explicit On

''' <summary>
''' <para>Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting. - Individual Row Class for the tblFeeAmountPossible Table</para>
''' <para>Class is part of the Foreign Parents family with Foreign Parent type parent classes.</para>
''' <para>Item classes are the BaseClass for Generated items and provide the base Initialization methods and Public Properties</para>
''' <para>Base Classes are one-half of the Partial Class base classes to allow for easy regeneration as needed</para>
''' </summary>
<Serializable(), _
 FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblFeeAmountPossible", _
  "Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting.", _
  FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.BaseClass, _
  FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cFeeAmountPossible", CollectionClassName:="cFeeAmountPossibles", _
  IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting. - Individual Row Class for the tblFeeAmountPossible Table")> _
Public MustInherit Class cBaseFeeAmountPossible
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Item Class Variables "
	''' <summary>
	''' Stays Nothing unless the constructor received a non-null global object different from
	''' CourtDataLayer.GlobalsShared. The GlobalClass getter relies on that Nothing to fall back to
	''' the shared instance, so derived code should read GlobalClass rather than this field.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both FeeAmountPossibleID and the ID override. Writes through ID reach this field
	''' without calling ValueChanged or raising FeeAmountPossibleIDChanged.
	''' </summary>
	Protected _FeeAmountPossibleID As Integer = 0
	Protected _FeeID As Integer = 0
	''' <summary>
	''' Zero on a new item, which matches the column default of ((0)). Assigning 0 to a fresh object
	''' is therefore not seen as a change.
	''' </summary>
	Protected _StatuteFineGroupID As Integer = 0
	''' <summary>
	''' Start and end overage are stored independently, and nothing here checks that the start is at
	''' or below the end. Start 10 with end 5 is accepted as given.
	''' </summary>
	Protected _StartSpeedOverage As Integer = 0
	Protected _EndSpeedOverage As Integer = 0
	''' <summary>
	''' Date.MinValue marks a date not yet set. The setters compare with &lt;&gt;, so assigning
	''' Date.MinValue to a fresh item neither calls ValueChanged nor raises an event.
	''' </summary>
	Protected _StartEffectiveDate As Date = Date.MinValue
	Protected _EndEffectiveDate As Date = Date.MinValue
	''' <summary>
	''' All money fields start at 0D, matching their ((0)) column defaults. Setting 0 on a new item
	''' produces no change notification.
	''' </summary>
	Protected _PossibleMandatoryFine As Decimal = 0D
	Protected _PossibleDiscretionaryFine As Decimal = 0D
	Protected _PossibleMandatoryFee As Decimal = 0D
	Protected _PossibleDiscretionaryFee As Decimal = 0D
	''' <summary>
	''' The audit fields follow the same defaults: 0 for user IDs and Date.MinValue for dates.
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	''' <summary>
	''' The court-cost and service-fee fields below are Decimal like the fine and fee amounts and
	''' map to money columns.
	''' </summary>
	Protected _MinCourtCost As Decimal = 0D
	Protected _AdditionalCourtCost As Decimal = 0D
	Protected _JuvenileMinCourtCost As Decimal = 0D
	Protected _JuvenileAdditionalCourtCost As Decimal = 0D
	Protected _CivilHearingMinCourtCost As Decimal = 0D
	Protected _JuvenileServiceFee As Decimal = 0D
#End Region ' Item Class Variables

#Region " Child Collection Variables "
#End Region ' Child Collection Variables

#Region " Global Class Getter Property "
	''' <summary>
	''' Gives derived classes one place to obtain the global object, whether it was passed in or
	''' shared.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Example: when constructed with pGlobal = Nothing, or with GlobalsShared itself,
			' _GlobalClass is still Nothing, so this branch is skipped.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				' The shared reference is read on every call, so an item without its own global
				' follows whatever CourtDataLayer.GlobalsShared holds at that moment.
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property
#End Region ' Global Class Getter Property

#Region " Item Class Constructors / Init "
	''' <summary>
	''' Base New class that all New Class constructors in DERIVED CLASS(es) cal first
	''' This constructor allows new objects to join an existing databased connection, and it also uses the passed in (and already logged in) Global Class.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
	  ByVal pGlobal As cGlobal)
		' The base constructor receives pDB before any of this class's checks run.
		MyBase.New(pDB)

		' Only a non-null object that is not the shared one is kept. Leaving the field Nothing for
		' the shared case lets GlobalClass keep returning the current shared instance instead of a
		' captured copy of the reference.
		If (pGlobal IsNot Nothing) AndAlso (Not System.Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared)) Then _GlobalClass = pGlobal
		' _DB_ is assigned here only when pDB is non-null and is not
		' CourtDataLayer.DataBaseShared. Otherwise the field keeps whatever the base constructor
		' left in it.
		If (Not System.Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared)) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

		' Init runs last, after the global and database fields are set. Because Init is
		' overridable, a derived override runs here, before the derived class's own field
		' initializers and constructor body.
		Init()
	End Sub

	''' <summary>
	''' Base New class that all New Class constructors in DERIVED CLASS(es) cal first
	''' </summary>
	Public Sub New()
		' No database or global object is stored on this path, so GlobalClass returns
		' CourtDataLayer.GlobalsShared.
		MyBase.New()
		' Both constructors finish with Init, so every instance gets the same base setup and the
		' same _HasChildTable value.
		Init()
	End Sub

	''' <summary>
	''' Calls the base Init first, then assigns _HasChildTable. This order makes the value set here
	''' the one left in place.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' False matches the empty child collection region: this item declares no child
		' collections.
		_HasChildTable = False
	End Sub
#End Region ' Item Class Constructors / Init

#Region " ParentCollection Getter Property"
	''' <summary>
	''' These attributes keep the parent collection out of data binding and property browsers, so
	''' grids show only the column properties.
	''' </summary>
	<System.ComponentModel.Bindable(False), _
	 System.ComponentModel.ListBindable(False), _
	 System.ComponentModel.Browsable(False), _
	 System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentFeeAmountPossibles() As cFeeAmountPossibles
		Get
			' DirectCast throws InvalidCastException if ParentCollection holds some other
			' collection type. It returns Nothing when ParentCollection is Nothing.
			Return DirectCast(Me.ParentCollection, cFeeAmountPossibles)
		End Get
	End Property
#End Region ' ParentCollection Getters

#Region " IDValue Override Property"
	''' <summary>
	''' Maps the base class's generic ID onto the primary key field.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _FeeAmountPossibleID
		End Get
		Set(value As Integer)
			' Writes the field directly, even when the value differs. Unlike FeeAmountPossibleID,
			' this path skips ValueChanged and the change event.
			_FeeAmountPossibleID = value
		End Set
	End Property
#End Region ' IDValue Override Property

#Region " Item Public Properties "
#Region " Events for Table: tblFeeAmountPossible "
	''' <summary>
	''' Each of these events is raised only by its own property setter, only when the value actually
	''' changes, and only while _bSuppressDirty is False. EventArgs.Empty carries no values, so
	''' handlers must read the property to see the new value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""FeeAmountPossibleID"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event FeeAmountPossibleIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""FeeID"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event FeeIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""StatuteFineGroupID"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event StatuteFineGroupIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""StartSpeedOverage"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event StartSpeedOverageChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""EndSpeedOverage"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event EndSpeedOverageChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""StartEffectiveDate"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event StartEffectiveDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""EndEffectiveDate"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event EndEffectiveDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""PossibleMandatoryFine"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event PossibleMandatoryFineChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""PossibleDiscretionaryFine"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event PossibleDiscretionaryFineChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""PossibleMandatoryFee"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event PossibleMandatoryFeeChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""PossibleDiscretionaryFee"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event PossibleDiscretionaryFeeChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""MinCourtCost"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event MinCourtCostChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""AdditionalCourtCost"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event AdditionalCourtCostChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""JuvenileMinCourtCost"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event JuvenileMinCourtCostChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""JuvenileAdditionalCourtCost"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event JuvenileAdditionalCourtCostChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CivilHearingMinCourtCost"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event CivilHearingMinCourtCostChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""JuvenileServiceFee"" property changes."), _
	  System.ComponentModel.Category("Field Change Events")> _
	Public Event JuvenileServiceFeeChanged As EventHandler
#End Region ' Events for Table: tblFeeAmountPossible

#Region " Properties for Table: tblFeeAmountPossible "
	''' <summary>
	''' The primary key passes False as the first DBColumn argument, while every other column in
	''' this class passes True.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PrimaryKey for tblFeeAmountPossible", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeAmountPossibleID"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("PrimaryKey for tblFeeAmountPossible")> _
	Public Overridable Property FeeAmountPossibleID() As Integer
		Get
			Return _FeeAmountPossibleID
		End Get
		Set(value As Integer)
			' Equality guard. Example: setting 5 when the field already holds 5 does nothing, with
			' no ValueChanged call and no event.
			If _FeeAmountPossibleID <> value Then
				' ValueChanged receives the column name, the old value and the new value before
				' the field is overwritten. This is the only point where the old value is still
				' available.
				ValueChanged("FeeAmountPossibleID", _FeeAmountPossibleID, value)
				_FeeAmountPossibleID = value

				' _bSuppressDirty gates only the event. ValueChanged and the assignment still run
				' while it is True.
				If _bSuppressDirty = False Then
					RaiseEvent FeeAmountPossibleIDChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _FeeAmountPossibleID
		End Set
	End Property

	''' <summary>
	''' Same guard, notify, store and raise sequence as the primary key, applied to the foreign fee
	''' link.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee.  Used to related possible mandatory and discretionary amounts to a fee record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("FeeID from tblFee.  Used to related possible mandatory and discretionary amounts to a fee record.")> _
	Public Overridable Property FeeID() As Integer
		Get
			Return _FeeID
		End Get
		Set(value As Integer)
			' Integer comparison: any different value, including 0, counts as a change.
			If _FeeID <> value Then
				ValueChanged("FeeID", _FeeID, value)
				_FeeID = value

				If _bSuppressDirty = False Then
					RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _FeeID
		End Set
	End Property

	''' <summary>
	''' The link to a statute fine group is stored independently of FeeID. Nothing here requires one
	''' or the other to be set.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteFineGroupID from tblStatuteFineGroup, used to link fine amounts by date range to a statute fine group.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteFineGroupID"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("StatuteFineGroupID from tblStatuteFineGroup, used to link fine amounts by date range to a statute fine group.")> _
	Public Overridable Property StatuteFineGroupID() As Integer
		Get
			Return _StatuteFineGroupID
		End Get
		Set(value As Integer)
			If _StatuteFineGroupID <> value Then
				ValueChanged("StatuteFineGroupID", _StatuteFineGroupID, value)
				_StatuteFineGroupID = value

				If _bSuppressDirty = False Then
					RaiseEvent StatuteFineGroupIDChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _StatuteFineGroupID
		End Set
	End Property

	''' <summary>
	''' Start of the overage range. Its setter does not look at EndSpeedOverage, so the two can be
	''' set in either order.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If fine amount for a speed violation, start speed range", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StartSpeedOverage"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("If fine amount for a speed violation, start speed range")> _
	Public Overridable Property StartSpeedOverage() As Integer
		Get
			Return _StartSpeedOverage
		End Get
		Set(value As Integer)
			If _StartSpeedOverage <> value Then
				ValueChanged("StartSpeedOverage", _StartSpeedOverage, value)
				_StartSpeedOverage = value

				If _bSuppressDirty = False Then
					RaiseEvent StartSpeedOverageChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _StartSpeedOverage
		End Set
	End Property

	''' <summary>
	''' End of the overage range. A value below StartSpeedOverage is stored without complaint.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If fine amount for a speed violation, end speed range", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="EndSpeedOverage"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("If fine amount for a speed violation, end speed range")> _
	Public Overridable Property EndSpeedOverage() As Integer
		Get
			Return _EndSpeedOverage
		End Get
		Set(value As Integer)
			If _EndSpeedOverage <> value Then
				ValueChanged("EndSpeedOverage", _EndSpeedOverage, value)
				_EndSpeedOverage = value

				If _bSuppressDirty = False Then
					RaiseEvent EndSpeedOverageChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _EndSpeedOverage
		End Set
	End Property

	''' <summary>
	''' DefaultValue is empty here, unlike the ((0)) money columns. An unset start date therefore
	''' reads as Date.MinValue on the object.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="StartEffectiveDate for the possible mandatory and discretionary amounts for the selected fee", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("StartEffectiveDate for the possible mandatory and discretionary amounts for the selected fee")> _
	Public Overridable Property StartEffectiveDate() As Date
		Get
			Return _StartEffectiveDate
		End Get
		Set(value As Date)
			' Date comparison uses the full value including time of day. Changing only the time
			' from midnight to noon on the same day still counts as a change.
			If _StartEffectiveDate <> value Then
				ValueChanged("StartEffectiveDate", _StartEffectiveDate, value)
				_StartEffectiveDate = value

				If _bSuppressDirty = False Then
					RaiseEvent StartEffectiveDateChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _StartEffectiveDate
		End Set
	End Property

	''' <summary>
	''' The end date is independent of StartEffectiveDate. An end before the start is accepted.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="EndEffectiveDate for the possible mandatory and discretionary amounts for the selected fee", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("EndEffectiveDate for the possible mandatory and discretionary amounts for the selected fee")> _
	Public Overridable Property EndEffectiveDate() As Date
		Get
			Return _EndEffectiveDate
		End Get
		Set(value As Date)
			If _EndEffectiveDate <> value Then
				ValueChanged("EndEffectiveDate", _EndEffectiveDate, value)
				_EndEffectiveDate = value

				If _bSuppressDirty = False Then
					RaiseEvent EndEffectiveDateChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _EndEffectiveDate
		End Set
	End Property

	''' <summary>
	''' Maps to a money column as Decimal.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Possible mandatory fine amount for CCOC reporting purposes", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PossibleMandatoryFine"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Possible mandatory fine amount for CCOC reporting purposes")> _
	Public Overridable Property PossibleMandatoryFine() As Decimal
		Get
			Return _PossibleMandatoryFine
		End Get
		Set(value As Decimal)
			' Decimal equality ignores trailing zeros: assigning 5.00D when the field holds 5.0D
			' is not a change, so nothing fires.
			If _PossibleMandatoryFine <> value Then
				ValueChanged("PossibleMandatoryFine", _PossibleMandatoryFine, value)
				_PossibleMandatoryFine = value

				If _bSuppressDirty = False Then
					RaiseEvent PossibleMandatoryFineChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _PossibleMandatoryFine
		End Set
	End Property

	''' <summary>
	''' Same pattern as PossibleMandatoryFine, for the discretionary fine amount.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Possible discretionary fine amount for CCOC reporting purposes", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PossibleDiscretionaryFine"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Possible discretionary fine amount for CCOC reporting purposes")> _
	Public Overridable Property PossibleDiscretionaryFine() As Decimal
		Get
			Return _PossibleDiscretionaryFine
		End Get
		Set(value As Decimal)
			If _PossibleDiscretionaryFine <> value Then
				ValueChanged("PossibleDiscretionaryFine", _PossibleDiscretionaryFine, value)
				_PossibleDiscretionaryFine = value

				If _bSuppressDirty = False Then
					RaiseEvent PossibleDiscretionaryFineChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _PossibleDiscretionaryFine
		End Set
	End Property

	''' <summary>
	''' Fee counterpart of PossibleMandatoryFine, with the same money mapping and setter sequence.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Possible mandatory fee amount for CCOC reporting purposes", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PossibleMandatoryFee"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Possible mandatory fee amount for CCOC reporting purposes")> _
	Public Overridable Property PossibleMandatoryFee() As Decimal
		Get
			Return _PossibleMandatoryFee
		End Get
		Set(value As Decimal)
			If _PossibleMandatoryFee <> value Then
				ValueChanged("PossibleMandatoryFee", _PossibleMandatoryFee, value)
				_PossibleMandatoryFee = value

				If _bSuppressDirty = False Then
					RaiseEvent PossibleMandatoryFeeChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _PossibleMandatoryFee
		End Set
	End Property

	''' <summary>
	''' Fee counterpart of PossibleDiscretionaryFine.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Possible discretionary fee amount for CCOC reporting purposes", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PossibleDiscretionaryFee"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Possible discretionary fee amount for CCOC reporting purposes")> _
	Public Overridable Property PossibleDiscretionaryFee() As Decimal
		Get
			Return _PossibleDiscretionaryFee
		End Get
		Set(value As Decimal)
			If _PossibleDiscretionaryFee <> value Then
				ValueChanged("PossibleDiscretionaryFee", _PossibleDiscretionaryFee, value)
				_PossibleDiscretionaryFee = value

				If _bSuppressDirty = False Then
					RaiseEvent PossibleDiscretionaryFeeChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _PossibleDiscretionaryFee
		End Set
	End Property

	''' <summary>
	''' The audit user fields are ordinary settable properties. Nothing in this class fills them
	''' automatically.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value

				If _bSuppressDirty = False Then
					RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _CreateByUserID
		End Set
	End Property

	''' <summary>
	''' The column defaults to getdate() in the database. The object itself still starts at
	''' Date.MinValue until a value is assigned or loaded.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			' A reload that assigns the same timestamp is filtered out here and causes no change
			' notification.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value

				If _bSuppressDirty = False Then
					RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _CreateDate
		End Set
	End Property

	''' <summary>
	''' Like CreateByUserID, assigning it goes through ValueChanged and raises an event unless
	''' suppressed.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value

				If _bSuppressDirty = False Then
					RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _ModifyByUserID
		End Set
	End Property

	''' <summary>
	''' Same getdate() default as CreateDate, with the same Date.MinValue starting value on the
	''' object.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value

				If _bSuppressDirty = False Then
					RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _ModifyDate
		End Set
	End Property

	''' <summary>
	''' Adult court-cost amount. Its juvenile and civil-hearing counterparts are separate fields and
	''' are not derived from it.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Possible mandatory court costs for CCOC reporting.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="MinCourtCost"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Possible mandatory court costs for CCOC reporting.")> _
	Public Overridable Property MinCourtCost() As Decimal
		Get
			Return _MinCourtCost
		End Get
		Set(value As Decimal)
			If _MinCourtCost <> value Then
				ValueChanged("MinCourtCost", _MinCourtCost, value)
				_MinCourtCost = value

				If _bSuppressDirty = False Then
					RaiseEvent MinCourtCostChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _MinCourtCost
		End Set
	End Property

	''' <summary>
	''' Stored separately from MinCourtCost. This class never combines the two.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Used for CCOC reporting to calculate additional court costs per charge that need to be included in the Mandatory Court Cost reporting.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AdditionalCourtCost"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Used for CCOC reporting to calculate additional court costs per charge that need to be included in the Mandatory Court Cost reporting.")> _
	Public Overridable Property AdditionalCourtCost() As Decimal
		Get
			Return _AdditionalCourtCost
		End Get
		Set(value As Decimal)
			If _AdditionalCourtCost <> value Then
				ValueChanged("AdditionalCourtCost", _AdditionalCourtCost, value)
				_AdditionalCourtCost = value

				If _bSuppressDirty = False Then
					RaiseEvent AdditionalCourtCostChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _AdditionalCourtCost
		End Set
	End Property

	''' <summary>
	''' Juvenile counterpart of MinCourtCost, stored and notified independently.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Court cost amount to use for CCOC reporting on juvenile cases.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileMinCourtCost"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Court cost amount to use for CCOC reporting on juvenile cases.")> _
	Public Overridable Property JuvenileMinCourtCost() As Decimal
		Get
			Return _JuvenileMinCourtCost
		End Get
		Set(value As Decimal)
			If _JuvenileMinCourtCost <> value Then
				ValueChanged("JuvenileMinCourtCost", _JuvenileMinCourtCost, value)
				_JuvenileMinCourtCost = value

				If _bSuppressDirty = False Then
					RaiseEvent JuvenileMinCourtCostChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _JuvenileMinCourtCost
		End Set
	End Property

	''' <summary>
	''' Juvenile counterpart of AdditionalCourtCost.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Additional court cost amount to use for CCOC reporting on juvenile cases.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileAdditionalCourtCost"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Additional court cost amount to use for CCOC reporting on juvenile cases.")> _
	Public Overridable Property JuvenileAdditionalCourtCost() As Decimal
		Get
			Return _JuvenileAdditionalCourtCost
		End Get
		Set(value As Decimal)
			If _JuvenileAdditionalCourtCost <> value Then
				ValueChanged("JuvenileAdditionalCourtCost", _JuvenileAdditionalCourtCost, value)
				_JuvenileAdditionalCourtCost = value

				If _bSuppressDirty = False Then
					RaiseEvent JuvenileAdditionalCourtCostChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _JuvenileAdditionalCourtCost
		End Set
	End Property

	''' <summary>
	''' Separate court-cost figure for the civil-hearing case. This class holds it but applies no
	''' calculation to it.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Used for calculating the min mandatory court cost when a civil hearing is elected.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CivilHearingMinCourtCost"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Used for calculating the min mandatory court cost when a civil hearing is elected.")> _
	Public Overridable Property CivilHearingMinCourtCost() As Decimal
		Get
			Return _CivilHearingMinCourtCost
		End Get
		Set(value As Decimal)
			If _CivilHearingMinCourtCost <> value Then
				ValueChanged("CivilHearingMinCourtCost", _CivilHearingMinCourtCost, value)
				_CivilHearingMinCourtCost = value

				If _bSuppressDirty = False Then
					RaiseEvent CivilHearingMinCourtCostChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _CivilHearingMinCourtCost
		End Set
	End Property

	''' <summary>
	''' Last column of the row. It follows the same guard, notify, store and raise sequence as every
	''' other column setter.
	''' </summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Service fee amount to be used for Assessments and Collections reporting on juvenile cases.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileServiceFee"), _
	  System.ComponentModel.Category("Database Fields"), _
	  System.ComponentModel.Description("Service fee amount to be used for Assessments and Collections reporting on juvenile cases.")> _
	Public Overridable Property JuvenileServiceFee() As Decimal
		Get
			Return _JuvenileServiceFee
		End Get
		Set(value As Decimal)
			If _JuvenileServiceFee <> value Then
				ValueChanged("JuvenileServiceFee", _JuvenileServiceFee, value)
				_JuvenileServiceFee = value

				If _bSuppressDirty = False Then
					RaiseEvent JuvenileServiceFeeChanged(Me, System.EventArgs.Empty)
				End If
			End If ' value <> _JuvenileServiceFee
		End Set
	End Property
#End Region ' Properties for Table: tblFeeAmountPossible
#End Region ' Item Public Properties

#Region " Dispose "
	''' <summary>
	''' The base Dispose runs first, then the global reference is released.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' Once cleared, GlobalClass falls back to CourtDataLayer.GlobalsShared, even if a distinct
		' global object had been supplied.
		_GlobalClass = Nothing
	End Sub
#End Region ' Dispose
End Class
