' Defines the statute class's database-mapped column properties and three child collections that
' load on first read. Each column property's attributes record the column's type, length, default,
' native type and name. On a set, the property compares the incoming value with its backing field
' and returns early when they are equal. Otherwise it reports the old and new values through
' ValueChanged, stores the value, and raises its own Changed event unless _bSuppressDirty is set.
' String columns also enforce their maximum length before trimming. Each child collection is built
' on its first read, filled by StatuteID for a saved record, linked back to this statute and
' cached for later reads.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Partial Public MustInherit Class cBaseStatute
Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Table Columns "
	
	''' <summary>
	''' Indicates if cases with this statute should be excluded from the Benchmark Credit Card Service. 
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromBCCS", _
	 Description:="Indicates if cases with this statute should be excluded from the Benchmark Credit Card Service.")> _
	<Category("Database Fields"), [Description] _
      ("Indicates if cases with this statute should be excluded from the Benchmark Credit Card Service.")> _
	Public Overridable Property ExcludeFromBCCS() As Boolean
		Get
			Return _ExcludeFromBCCS
		End Get
		Set(ByVal Value As Boolean)
			' Equal values exit before any bookkeeping, so re-assigning the current value neither
			' calls ValueChanged nor raises ExcludeFromBCCSChanged. Every setter in this file
			' opens with the same guard.
			If _ExcludeFromBCCS = Value Then Return
			
			' ValueChanged runs before the field is overwritten so that it receives the old value
			' next to the new one under the column name. Swapping these two lines would pass the
			' new value twice.
			ValueChanged("ExcludeFromBCCS", _ExcludeFromBCCS,Value)
			_ExcludeFromBCCS = Value
			
			' _bSuppressDirty gates only the event. When it is True, ValueChanged and the
			' assignment above still happen, so a suppressed set updates and reports the value but
			' notifies no ExcludeFromBCCSChanged handler.
			If _bSuppressDirty = False Then
				' The new value is already stored when the event fires, so handlers reading the
				' property see it.
				RaiseEvent ExcludeFromBCCSChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' To be used for categorizing statutes by violation type for TCATS 6.0.  Valid types include the following:
	'''
	''' UnlawfulSpeed
	''' RedLightCamera
	''' WorkersPresent
	''' SchoolZone
	''' HandheldDevice
	''' 
	''' References LookupGroup "TCATSViolationType"
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TCATSViolationType", _
	 Description:="To be used for categorizing statutes by violation type for TCATS 6.0.  Valid types include the following:" & _
	 vbCrLf & vbCrLf & "UnlawfulSpeed" & _
	 vbCrLf & "RedLightCamera" & _
	 vbCrLf & "WorkersPresent" & _
	 vbCrLf & "SchoolZone" & _
	 vbCrLf & "HandheldDevice" & _
	 vbCrLf & vbCrLf & "References LookupGroup ""TCATSViolationType""")> _
	<Category("Database Fields"), [Description] _
      ("To be used for categorizing statutes by violation type for TCATS 6.0.  Valid types include the following:" & _
	 vbCrLf & vbCrLf & "UnlawfulSpeed" & _
	 vbCrLf & "RedLightCamera" & _
	 vbCrLf & "WorkersPresent" & _
	 vbCrLf & "SchoolZone" & _
	 vbCrLf & "HandheldDevice" & _
	 vbCrLf & vbCrLf & "References LookupGroup ""TCATSViolationType""")> _
	Public Overridable Property TCATSViolationType() As String
		Get
			Return _TCATSViolationType
		End Get
		Set(ByVal Value As String)
			' The guard compares the raw incoming string with the trimmed stored one. Setting
			' "Speed " when "Speed" is stored does not return here, so ValueChanged and the event
			' fire although the stored value ends up unchanged. A Nothing value equals an empty
			' stored string under VB string comparison and returns here. Against a non-empty
			' stored string, Nothing reaches Value.Length below and throws NullReferenceException.
			If _TCATSViolationType = Value Then Return
			' The 50-character limit is checked on the untrimmed value. For example, 48 characters
			' plus three trailing spaces make 51 and throw MaxLengthExceededException, even though
			' the trimmed 48 would fit. The throw comes before ValueChanged, so neither the field
			' nor change reporting is touched.
			If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			' ValueChanged receives the untrimmed Value, while the line below stores the trimmed
			' one, so the reported and stored values can differ by surrounding whitespace.
			ValueChanged("TCATSViolationType", _TCATSViolationType,Value)
			' Trim drops leading and trailing whitespace, so an all-space value is stored as an
			' empty string.
			_TCATSViolationType = Value.Trim
			
			If _bSuppressDirty = False Then
				RaiseEvent TCATSViolationTypeChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Date the statute was effective (per FL statute). 
	''' </summary>
	''' <value>System.DateTime</value>
	''' <returns>System.DateTime</returns>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate", _
	 Description:="Date the statute was effective (per FL statute).")> _
	<Category("Database Fields"), [Description] _
      ("Date the statute was effective (per FL statute).")> _
	Public Overridable Property StartEffectiveDate() As System.DateTime
		Get
			Return _StartEffectiveDate
		End Get
		Set(ByVal Value As System.DateTime)
			' DateTime equality compares ticks only, so a value for the same instant with a
			' different Kind counts as equal and returns here.
			If _StartEffectiveDate = Value Then Return
			
			' Nothing here compares the start with EndEffectiveDate, so a start later than the end
			' is accepted and stored.
			ValueChanged("StartEffectiveDate", _StartEffectiveDate,Value)
			_StartEffectiveDate = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent StartEffectiveDateChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Date the statute was deactivated (per FL statute). 
	''' </summary>
	''' <value>System.DateTime</value>
	''' <returns>System.DateTime</returns>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate", _
	 Description:="Date the statute was deactivated (per FL statute).")> _
	<Category("Database Fields"), [Description] _
      ("Date the statute was deactivated (per FL statute).")> _
	Public Overridable Property EndEffectiveDate() As System.DateTime
		Get
			Return _EndEffectiveDate
		End Get
		Set(ByVal Value As System.DateTime)
			' Like the start date, this accepts any DateTime without checking it against
			' StartEffectiveDate.
			If _EndEffectiveDate = Value Then Return
			
			ValueChanged("EndEffectiveDate", _EndEffectiveDate,Value)
			_EndEffectiveDate = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent EndEffectiveDateChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Used to assist in merging duplicate or inactive statutes. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MergeToStatuteID", _
	 Description:="Used to assist in merging duplicate or inactive statutes.")> _
	<Category("Database Fields"), [Description] _
      ("Used to assist in merging duplicate or inactive statutes.")> _
	Public Overridable Property MergeToStatuteID() As Integer
		Get
			Return _MergeToStatuteID
		End Get
		Set(ByVal Value As Integer)
			' Any Integer is accepted. Nothing here rejects a value equal to this statute's own ID
			' or one with no matching statute, and 0 matches the column's ((0)) default.
			If _MergeToStatuteID = Value Then Return
			
			ValueChanged("MergeToStatuteID", _MergeToStatuteID,Value)
			_MergeToStatuteID = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent MergeToStatuteIDChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Used for associating several statutes into a "category" for maintaining min fines, max fines, effective date ranges of fines, etc.  I.E. a statute category of MOVING can be used to associate all traffic moving violations with the same base fine amount. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteCategoryID", _
	 Description:="Used for associating several statutes into a ""category"" for maintaining min fines, max fines, effective date ranges of fines, etc.  I.E. a statute category of MOVING can be used to associate all traffic moving violations with the same base fine amount.")> _
	<Category("Database Fields"), [Description] _
      ("Used for associating several statutes into a ""category"" for maintaining min fines, max fines, effective date ranges of fines, etc.  I.E. a statute category of MOVING can be used to associate all traffic moving violations with the same base fine amount.")> _
	Public Overridable Property StatuteCategoryID() As Integer
		Get
			Return _StatuteCategoryID
		End Get
		Set(ByVal Value As Integer)
			' Only the ID is stored. The category row it points to is neither loaded nor checked,
			' unlike the child collections below, which query their tables.
			If _StatuteCategoryID = Value Then Return
			
			ValueChanged("StatuteCategoryID", _StatuteCategoryID,Value)
			_StatuteCategoryID = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent StatuteCategoryIDChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' NO FIELD DESCRIPTION IN DATABASE 
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SRSCategory", _
	 Description:="")> _
	<Category("Database Fields"), [Description] _
      ("NO FIELD DESCRIPTION IN DATABASE")> _
    <ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property SRSCategory() As String
		Get
			' Marked obsolete only because its schema column has no description; the getter and
			' setter otherwise behave like the other string columns.
			Return _SRSCategory
		End Get
		Set(ByVal Value As String)
			' Same guard, untrimmed length check and trim as TCATSViolationType, but with a
			' 255-character limit matching MaxLength:=255 in the DBColumn attribute. A
			' 256-character value throws before anything is reported.
			If _SRSCategory = Value Then Return
			If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SRSCategory", _SRSCategory,Value)
			_SRSCategory = Value.Trim
			
			If _bSuppressDirty = False Then
				RaiseEvent SRSCategoryChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Links a statute to a statute fine group 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteFineGroupID", _
	 Description:="Links a statute to a statute fine group")> _
	<Category("Database Fields"), [Description] _
      ("Links a statute to a statute fine group")> _
	Public Overridable Property StatuteFineGroupID() As Integer
		Get
			Return _StatuteFineGroupID
		End Get
		Set(ByVal Value As Integer)
			' Links to a fine group by ID only; zero, the column default, is stored like any other
			' value.
			If _StatuteFineGroupID = Value Then Return
			
			ValueChanged("StatuteFineGroupID", _StatuteFineGroupID,Value)
			_StatuteFineGroupID = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent StatuteFineGroupIDChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Flag to indicate if the corresponding citation must have speeds entered. 
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireSpeeds", _
	 Description:="Flag to indicate if the corresponding citation must have speeds entered.")> _
	<Category("Database Fields"), [Description] _
      ("Flag to indicate if the corresponding citation must have speeds entered.")> _
	Public Overridable Property RequireSpeeds() As Boolean
		Get
			Return _RequireSpeeds
		End Get
		Set(ByVal Value As Boolean)
			' This column's attribute gives no default, unlike ExcludeFromBCCS, but the setter
			' handles both Booleans identically.
			If _RequireSpeeds = Value Then Return
			
			ValueChanged("RequireSpeeds", _RequireSpeeds,Value)
			_RequireSpeeds = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent RequireSpeedsChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Used for CCOC reporting to calculate additional court costs per charge that need to be included in the Mandatory Court Cost reporting. 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AdditionalCourtCost", _
	 Description:="Used for CCOC reporting to calculate additional court costs per charge that need to be included in the Mandatory Court Cost reporting.")> _
	<Category("Database Fields"), [Description] _
      ("Used for CCOC reporting to calculate additional court costs per charge that need to be included in the Mandatory Court Cost reporting.")> _
	Public Overridable Property AdditionalCourtCost() As Decimal
		Get
			Return _AdditionalCourtCost
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores scale, so assigning 5.00 when 5.0 is stored returns here
			' and keeps the stored 5.0.
			If _AdditionalCourtCost = Value Then Return
			
			ValueChanged("AdditionalCourtCost", _AdditionalCourtCost,Value)
			_AdditionalCourtCost = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent AdditionalCourtCostChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Court cost amount to use for CCOC reporting on juvenile cases. 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileMinCourtCost", _
	 Description:="Court cost amount to use for CCOC reporting on juvenile cases.")> _
	<Category("Database Fields"), [Description] _
      ("Court cost amount to use for CCOC reporting on juvenile cases.")> _
	Public Overridable Property JuvenileMinCourtCost() As Decimal
		Get
			Return _JuvenileMinCourtCost
		End Get
		Set(ByVal Value As Decimal)
			' No sign or range check applies, so a negative amount is stored as given.
			If _JuvenileMinCourtCost = Value Then Return
			
			ValueChanged("JuvenileMinCourtCost", _JuvenileMinCourtCost,Value)
			_JuvenileMinCourtCost = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent JuvenileMinCourtCostChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Additional court cost amount to use for CCOC reporting on juvenile cases. 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileAdditionalCourtCost", _
	 Description:="Additional court cost amount to use for CCOC reporting on juvenile cases.")> _
	<Category("Database Fields"), [Description] _
      ("Additional court cost amount to use for CCOC reporting on juvenile cases.")> _
	Public Overridable Property JuvenileAdditionalCourtCost() As Decimal
		Get
			Return _JuvenileAdditionalCourtCost
		End Get
		Set(ByVal Value As Decimal)
			' Independent of JuvenileMinCourtCost; setting one never adjusts the other.
			If _JuvenileAdditionalCourtCost = Value Then Return
			
			ValueChanged("JuvenileAdditionalCourtCost", _JuvenileAdditionalCourtCost,Value)
			_JuvenileAdditionalCourtCost = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent JuvenileAdditionalCourtCostChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Used for calculating the min mandatory court cost when a civil hearing is elected. 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CivilHearingMinCourtCost", _
	 Description:="Used for calculating the min mandatory court cost when a civil hearing is elected.")> _
	<Category("Database Fields"), [Description] _
      ("Used for calculating the min mandatory court cost when a civil hearing is elected.")> _
	Public Overridable Property CivilHearingMinCourtCost() As Decimal
		Get
			Return _CivilHearingMinCourtCost
		End Get
		Set(ByVal Value As Decimal)
			' Each court-cost property is its own field; changing this one does not touch
			' AdditionalCourtCost or the juvenile amounts.
			If _CivilHearingMinCourtCost = Value Then Return
			
			ValueChanged("CivilHearingMinCourtCost", _CivilHearingMinCourtCost,Value)
			_CivilHearingMinCourtCost = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent CivilHearingMinCourtCostChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Driver's license points awarded for this statute. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChargePoints", _
	 Description:="Driver's license points awarded for this statute.")> _
	<Category("Database Fields"), [Description] _
      ("Driver's license points awarded for this statute.")> _
	Public Overridable Property ChargePoints() As Integer
		Get
			Return _ChargePoints
		End Get
		Set(ByVal Value As Integer)
			' Points are stored as given; zero and negative values pass, since no range is
			' enforced.
			If _ChargePoints = Value Then Return
			
			ValueChanged("ChargePoints", _ChargePoints,Value)
			_ChargePoints = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent ChargePointsChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' This number is defaulted to 30.  If this statute adheres to the 30 mph policy then no value is necessary in this field.  A value of -1 means that there is no overage amount (school is allowed regardless of the overage amount).  Any other postive value should be read as:  If the ActualSpeed - PostedSpeed >= [this value] then school will not be allowed. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisallowSchoolOverageAmount", _
	 Description:="This number is defaulted to 30.  If this statute adheres to the 30 mph policy then no value is necessary in this field.  A value of -1 means that there is no overage amount (school is allowed regardless of the overage amount).  Any other postive value should be read as:  If the ActualSpeed - PostedSpeed >= [this value] then school will not be allowed.")> _
	<Category("Database Fields"), [Description] _
      ("This number is defaulted to 30.  If this statute adheres to the 30 mph policy then no value is necessary in this field.  A value of -1 means that there is no overage amount (school is allowed regardless of the overage amount).  Any other postive value should be read as:  If the ActualSpeed - PostedSpeed >= [this value] then school will not be allowed.")> _
	Public Overridable Property DisallowSchoolOverageAmount() As Integer
		Get
			Return _DisallowSchoolOverageAmount
		End Get
		Set(ByVal Value As Integer)
			' Any Integer passes, including -1. Per the column description, -1 means school is
			' always allowed, and a positive value N disallows it when ActualSpeed - PostedSpeed
			' >= N. With N = 30 and a posted speed of 45, an actual speed of 75 gives 30 and
			' disallows school, while 74 gives 29 and allows it.
			If _DisallowSchoolOverageAmount = Value Then Return
			
			ValueChanged("DisallowSchoolOverageAmount", _DisallowSchoolOverageAmount,Value)
			_DisallowSchoolOverageAmount = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent DisallowSchoolOverageAmountChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Code to use for CCIS exports. 
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISViolationType", _
	 Description:="Code to use for CCIS exports.")> _
	<Category("Database Fields"), [Description] _
      ("Code to use for CCIS exports.")> _
	Public Overridable Property CCISViolationType() As String
		Get
			Return _CCISViolationType
		End Get
		Set(ByVal Value As String)
			If _CCISViolationType = Value Then Return
			' The limit is hard-coded here and repeated in the DBColumn attribute's MaxLength, so
			' both must change together.
			If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("CCISViolationType", _CCISViolationType,Value)
			_CCISViolationType = Value.Trim
			
			If _bSuppressDirty = False Then
				RaiseEvent CCISViolationTypeChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Service fee amount to be used for Assessments and Collections reporting on juvenile cases. 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="JuvenileServiceFee", _
	 Description:="Service fee amount to be used for Assessments and Collections reporting on juvenile cases.")> _
	<Category("Database Fields"), [Description] _
      ("Service fee amount to be used for Assessments and Collections reporting on juvenile cases.")> _
	Public Overridable Property JuvenileServiceFee() As Decimal
		Get
			Return _JuvenileServiceFee
		End Get
		Set(ByVal Value As Decimal)
			' Stored without bounds; this fee is kept apart from the juvenile court-cost fields
			' and is not derived from them.
			If _JuvenileServiceFee = Value Then Return
			
			ValueChanged("JuvenileServiceFee", _JuvenileServiceFee,Value)
			_JuvenileServiceFee = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent JuvenileServiceFeeChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Flag to indicate whether or not View On Request is required. 
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="VORRequired", _
	 Description:="Flag to indicate whether or not View On Request is required.")> _
	<Category("Database Fields"), [Description] _
      ("Flag to indicate whether or not View On Request is required.")> _
	Public Overridable Property VORRequired() As Boolean
		Get
			Return _VORRequired
		End Get
		Set(ByVal Value As Boolean)
			' Same guard, ValueChanged and suppressible event as the other Boolean columns.
			If _VORRequired = Value Then Return
			
			ValueChanged("VORRequired", _VORRequired,Value)
			_VORRequired = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent VORRequiredChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Modifier to multiply the fine amount when the citation is ConstructionZone = true 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="ConstructionZoneModifier", _
	 Description:="Modifier to multiply the fine amount when the citation is ConstructionZone = true")> _
	<Category("Database Fields"), [Description] _
      ("Modifier to multiply the fine amount when the citation is ConstructionZone = true")> _
	Public Overridable Property ConstructionZoneModifier() As Decimal
		Get
			Return _ConstructionZoneModifier
		End Get
		Set(ByVal Value As Decimal)
			' The multiplier is stored without bounds, so 0 and negative values are accepted.
			If _ConstructionZoneModifier = Value Then Return
			
			ValueChanged("ConstructionZoneModifier", _ConstructionZoneModifier,Value)
			_ConstructionZoneModifier = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent ConstructionZoneModifierChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Modifier to multiply the fine amount when the citation is SchoolZone = true 
	''' </summary>
	''' <value>Decimal</value>
	''' <returns>Decimal</returns>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="SchoolZoneModifier", _
	 Description:="Modifier to multiply the fine amount when the citation is SchoolZone = true")> _
	<Category("Database Fields"), [Description] _
      ("Modifier to multiply the fine amount when the citation is SchoolZone = true")> _
	Public Overridable Property SchoolZoneModifier() As Decimal
		Get
			Return _SchoolZoneModifier
		End Get
		Set(ByVal Value As Decimal)
			' Independent of ConstructionZoneModifier; this setter neither combines nor compares
			' the two.
			If _SchoolZoneModifier = Value Then Return
			
			ValueChanged("SchoolZoneModifier", _SchoolZoneModifier,Value)
			_SchoolZoneModifier = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent SchoolZoneModifierChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Used for CCOC reporting 
	''' </summary>
	''' <value>String</value>
	''' <returns>String</returns>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCOCSubType", _
	 Description:="Used for CCOC reporting")> _
	<Category("Database Fields"), [Description] _
      ("Used for CCOC reporting")> _
	Public Overridable Property CCOCSubType() As String
		Get
			Return _CCOCSubType
		End Get
		Set(ByVal Value As String)
			If _CCOCSubType = Value Then Return
			' Same untrimmed 50-character check as the other varchar(50) string columns; the
			' number here must track MaxLength:=50 above.
			If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("CCOCSubType", _CCOCSubType,Value)
			_CCOCSubType = Value.Trim
			
			If _bSuppressDirty = False Then
				RaiseEvent CCOCSubTypeChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Foreign key to tblStatuteCategory for a second statute category. Used for UCR. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteCategory2ID", _
	 Description:="Foreign key to tblStatuteCategory for a second statute category. Used for UCR.")> _
	<Category("Database Fields"), [Description] _
      ("Foreign key to tblStatuteCategory for a second statute category. Used for UCR.")> _
	Public Overridable Property StatuteCategory2ID() As Integer
		Get
			Return _StatuteCategory2ID
		End Get
		Set(ByVal Value As Integer)
			' Nothing checks this against StatuteCategoryID, so both category fields may hold the
			' same ID.
			If _StatuteCategory2ID = Value Then Return
			
			ValueChanged("StatuteCategory2ID", _StatuteCategory2ID,Value)
			_StatuteCategory2ID = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent StatuteCategory2IDChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' Flag to indicate if this statute requires fingerprinting.  
	''' </summary>
	''' <value>Boolean</value>
	''' <returns>Boolean</returns>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="FingerprintRequired", _
	 Description:="Flag to indicate if this statute requires fingerprinting.")> _
	<Category("Database Fields"), [Description] _
      ("Flag to indicate if this statute requires fingerprinting.")> _
	Public Overridable Property FingerprintRequired() As Boolean
		Get
			Return _FingerprintRequired
		End Get
		Set(ByVal Value As Boolean)
			' Same guard, ValueChanged and suppressible event as the other Boolean columns.
			If _FingerprintRequired = Value Then Return
			
			ValueChanged("FingerprintRequired", _FingerprintRequired,Value)
			_FingerprintRequired = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent FingerprintRequiredChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


	''' <summary>
	''' ID from tblCourt to which this record is related. 
	''' </summary>
	''' <value>Integer</value>
	''' <returns>Integer</returns>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID", _
	 Description:="ID from tblCourt to which this record is related.")> _
	<Category("Database Fields"), [Description] _
      ("ID from tblCourt to which this record is related.")> _
	Public Overridable Property CourtID() As Integer
		Get
			Return _CourtID
		End Get
		Set(ByVal Value As Integer)
			' CourtID is the only column in this file whose DBColumn attribute sets
			' PrimaryKey:=True and a False first argument. Its setter still accepts changes and
			' raises CourtIDChanged like the others.
			If _CourtID = Value Then Return
			
			ValueChanged("CourtID", _CourtID,Value)
			_CourtID = Value
			
			If _bSuppressDirty = False Then
				RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
				
			End If
		End Set
	End Property


#End Region

#Region " SQL FKT's "

	''' <summary>
	''' Builds the collection on first read: it creates the collection, loads its rows for this
	''' statute when the record has an ID, links it back to this item and caches it in
	''' _FKT_CourtTypeStatutes. Later reads return the cached instance without querying. The
	''' ForeignKeyTable attribute ties tblCourtTypeStatute.StatuteID to tblStatute.StatuteID with
	''' CascadeSave enabled.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeStatute", "StatuteID", "tblStatute", "StatuteID", CascadeSave:=true) > _
	<Description("Returns a Collection of rows from dbo.tblStatute (Stores statute information including state statutes and municipal ordinances.) based on values of StatuteID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public overridable ReadOnly Property CourtTypeStatutes() As cCourtTypeStatutes
		Get
			
			' Only a Nothing field triggers a build. A collection that loaded no rows is still
			' non-Nothing and is returned as it is.
			If _FKT_CourtTypeStatutes Is Nothing then
				' Constructed with _DB_ and _GlobalClass, while the query command below comes from
				' _DB.
				_FKT_CourtTypeStatutes = New cCourtTypeStatutes(_DB_, _GlobalClass)
					
				' The condition checks ID, but the query below filters on StatuteID. A record
				' whose ID is 0 or less gets an empty, unqueried collection, which is still
				' linked, cached and returned on later reads.
				If ID > 0 Then
					' The column list and table name come from the child collection itself, so the
					' SELECT follows its mapping. The NOLOCK hint lets the read see uncommitted
					' rows instead of waiting on locks.
					Dim sSQL As String = _
						"SELECT " & _FKT_CourtTypeStatutes.GetCSVListofDBFields() & " FROM " & _FKT_CourtTypeStatutes.GetTableName() & " WITH (NOLOCK) " & _
						"WHERE StatuteID = @StatuteID" 

					Dim cmdSelect As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
					' StatuteID goes in as a parameter rather than being concatenated into the SQL
					' text.
					cmdSelect.Parameters.Add(_DB.Param("@StatuteID", StatuteID)	)
					Try
						_FKT_CourtTypeStatutes.Load(cmdSelect)
					Catch
						' On a load failure, the partly filled collection is discarded so the next
						' read starts over with a fresh build and query. The bare Throw re-raises
						' the original exception.
						_FKT_CourtTypeStatutes = Nothing
						Throw
					Finally
						' Disposing in Finally releases the command whether Load succeeded or
						' threw.
						cmdSelect.Dispose()
					End Try
				End If
				
				' Both parent links point to this statute before InitChildClass runs. The links
				' and InitChildClass run only when the collection is first built, not on cached
				' reads.
				_FKT_CourtTypeStatutes.ParentItem = Me
				_FKT_CourtTypeStatutes.ParentStatute = Me
				InitChildClass(_FKT_CourtTypeStatutes)
			End If
			
			Return _FKT_CourtTypeStatutes
		End Get
	End Property

	''' <summary>
	''' Same build, load, link and cache sequence as CourtTypeStatutes, over tblStatuteEssentialFact
	''' rows cached in _FKT_StatuteEssentialFacts.
	''' </summary>
	<ForeignKeyTable("tblStatuteEssentialFact", "StatuteID", "tblStatute", "StatuteID", CascadeSave:=true) > _
	<Description("Returns a Collection of rows from dbo.tblStatute (Stores statute information including state statutes and municipal ordinances.) based on values of StatuteID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public overridable ReadOnly Property StatuteEssentialFacts() As cStatuteEssentialFacts
		Get
			
			If _FKT_StatuteEssentialFacts Is Nothing then
				_FKT_StatuteEssentialFacts = New cStatuteEssentialFacts(_DB_, _GlobalClass)
					
				' Records whose ID is not above 0 skip the query and keep an empty, cached
				' collection.
				If ID > 0 Then
					Dim sSQL As String = _
						"SELECT " & _FKT_StatuteEssentialFacts.GetCSVListofDBFields() & " FROM " & _FKT_StatuteEssentialFacts.GetTableName() & " WITH (NOLOCK) " & _
						"WHERE StatuteID = @StatuteID" 

					Dim cmdSelect As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
					cmdSelect.Parameters.Add(_DB.Param("@StatuteID", StatuteID)	)
					Try
						_FKT_StatuteEssentialFacts.Load(cmdSelect)
					Catch
						' Reset to Nothing before rethrowing, so a failed load is retried on the
						' next read.
						_FKT_StatuteEssentialFacts = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If
				
				' Parent links are set only when the collection is first built.
				_FKT_StatuteEssentialFacts.ParentItem = Me
				_FKT_StatuteEssentialFacts.ParentStatute = Me
				InitChildClass(_FKT_StatuteEssentialFacts)
			End If
			
			Return _FKT_StatuteEssentialFacts
		End Get
	End Property

	''' <summary>
	''' A third copy of the pattern, for tblStatuteFee rows cached in _FKT_StatuteFees. A change to
	''' the loading logic has to be made in all three collection properties.
	''' </summary>
	<ForeignKeyTable("tblStatuteFee", "StatuteID", "tblStatute", "StatuteID", CascadeSave:=true) > _
	<Description("Returns a Collection of rows from dbo.tblStatute (Stores statute information including state statutes and municipal ordinances.) based on values of StatuteID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public overridable ReadOnly Property StatuteFees() As cStatuteFees
		Get
			
			If _FKT_StatuteFees Is Nothing then
				_FKT_StatuteFees = New cStatuteFees(_DB_, _GlobalClass)
					
				' An unsaved record yields an empty fee collection that is never queried while it
				' stays cached.
				If ID > 0 Then
					Dim sSQL As String = _
						"SELECT " & _FKT_StatuteFees.GetCSVListofDBFields() & " FROM " & _FKT_StatuteFees.GetTableName() & " WITH (NOLOCK) " & _
						"WHERE StatuteID = @StatuteID" 

					Dim cmdSelect As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
					cmdSelect.Parameters.Add(_DB.Param("@StatuteID", StatuteID)	)
					Try
						_FKT_StatuteFees.Load(cmdSelect)
					Catch
						' Discarded on failure so a later read rebuilds and reloads the fees.
						_FKT_StatuteFees = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If
				
				' Both links go to this statute before InitChildClass, matching the order in the
				' other two collection properties.
				_FKT_StatuteFees.ParentItem = Me
				_FKT_StatuteFees.ParentStatute = Me
				InitChildClass(_FKT_StatuteFees)
			End If
			
			Return _FKT_StatuteFees
		End Get
	End Property

#End Region

End Class
