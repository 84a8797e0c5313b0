' Defines an abstract row class for one sentence-provision record that belongs to a case charge
' sentence. The record holds a sequence, a provision text of at most 50 characters, separate year,
' month, day and hour counts, and creator and modifier audit fields. Every field setter works the
' same way: it compares the new value with the stored one, passes the field name, old value and
' new value to ValueChanged, stores the value, and then raises that field's Changed event unless
' _bSuppressDirty is set. Both constructors reset every field and then call Init. GlobalClass
' falls back to GlobalsShared when no distinct global pointer was stored, and Dispose clears that
' pointer.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table attribute names the single and collection classes.
''' ParentCaseChargeSentenceSentenceProvisions relies on that naming when it casts ParentCollection
''' to the collection type named here.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseChargeSentenceSentenceProvision","Stores information about the sentence provisions for a record from tblCaseChargeSentence.",FENRIZATableInfo.eClassType.Item,FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=false, _
ExcludeModify:=false, _
SingleClassName:="cCaseChargeSentenceSentenceProvision", _
CollectionClassName:="cCaseChargeSentenceSentenceProvisions", _
IsAdminClass:=false, _
HasGlobalPointer:=true, _
IsSettingsClass:=false)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores information about the sentence provisions for a record from tblCaseChargeSentence. - Individual Row Class for the tblCaseChargeSentenceSentenceProvision Table")> _
Public MustInherit Class cBaseCaseChargeSentenceSentenceProvision
	Inherits FENRIZABaseClassItem

  #Region "cGlobal Instance"
   ''' <summary>
   '''     This class contains a pointer to an instance of cGlobal, which can be passed in via New();
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing

   ''' <summary>
   '''     If this class was created with a pointer to the global cache,return that pointer. Otherwise, return
   '''     <see cref="CourtDataLayer.GlobalsShared" />
   '''     .
   ''' </summary>
   ''' <remarks>
   ''' </remarks>
   Public ReadOnly Property GlobalClass As cGlobal
     Get
       ' _GlobalClass stays Nothing in two cases: no global was passed, or GlobalsShared itself
       ' was passed, because the constructor skips storing it. Either way this getter returns
       ' GlobalsShared.
       If _GlobalClass Is Nothing Then
         Return GlobalsShared
       Else
         Return _GlobalClass
       End If
     End Get
   End Property

   ''' <summary>
   ''' Both arguments go through the same filter. A pointer is kept in this object only when it is
   ''' not Nothing and is not the shared instance, so passing the shared objects gives the same
   ''' result as passing Nothing.
   ''' </summary>
   Public Sub New(pDB As FENRIZADataBase,
                  pGlobal As cGlobal) ' pointers to parent or primary class

     MyBase.New(pDB)

     ' Initialize first level members
     _GlobalClass = Nothing
     ' Zero IDs, an empty provision and DateTime.MinValue dates are the starting values the
     ' setters compare against. For example, setting Years to 0 on a new object matches the stored
     ' 0, so it neither calls ValueChanged nor raises YearsChanged.
     _CaseChargeSentenceSentenceProvisionID = 0
     _CaseChargeSentenceID = 0
     _Sequence = 0
     _SentenceProvision = String.Empty
     _Years = 0
     _Months = 0
     _Days = 0
     _Hours = 0
     _CreateByUserID = 0
     _CreateDate = DateTime.MinValue
     _ModifyByUserID = 0
     _ModifyDate = DateTime.MinValue

     ' Storing only a distinct global keeps GlobalClass pointing at the live GlobalsShared
     ' whenever the caller had nothing more specific.
     If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
       _GlobalClass = pGlobal
     End If
     ' MyBase.New already received pDB. _DB_ is overwritten here only when pDB is a real,
     ' non-shared database.
     If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
       _DB_ = pDB
     End If
     ' Init runs after every field has its default, so Init and any override of it see a fully
     ' reset row.
     Init()

   End Sub

#End Region

   ''' <summary>
   ''' This constructor stores no global or database pointer, so GlobalClass resolves to
   ''' GlobalsShared.
   ''' </summary>
   Public Sub New()

   	MyBase.new()

   	' Initialize first level members
   	_GlobalClass = Nothing
   	_CaseChargeSentenceSentenceProvisionID = 0
   	_CaseChargeSentenceID = 0
   	_Sequence = 0
   	_SentenceProvision = String.Empty
   	_Years = 0
   	_Months = 0
   	_Days = 0
   	_Hours = 0
   	_CreateByUserID = 0
   	_CreateDate = DateTime.MinValue
   	_ModifyByUserID = 0
   	_ModifyDate = DateTime.MinValue
   	Init()

   End Sub

   ''' <summary>
   ''' Both constructors call this method. The base initialisation runs first, and then the
   ''' child-table flag is forced to false for this row type on every construction.
   ''' </summary>
   Public	Overrides Sub Init()

   	MyBase.Init()

   	_HasChildTable = false

   End Sub


	#Region "Parent Collections"

	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
 	Public Overridable ReadOnly Property ParentCaseChargeSentenceSentenceProvisions As cCaseChargeSentenceSentenceProvisions
		Get
			' CType returns Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException when ParentCollection holds a collection of another type.
			Return CType(ParentCollection, cCaseChargeSentenceSentenceProvisions)
		End Get
	End Property

  #End Region

  ''' <summary>
  ''' ID reads and writes the primary-key field directly. Unlike the
  ''' CaseChargeSentenceSentenceProvisionID setter, assigning through ID calls no ValueChanged and
  ''' raises no CaseChargeSentenceSentenceProvisionIDChanged.
  ''' </summary>
  Public Overrides Property ID() As Int32
	  Get
	    Return _CaseChargeSentenceSentenceProvisionID
	  End Get
	  Set(value As Int32)
	    _CaseChargeSentenceSentenceProvisionID = value 
		End Set
	End Property

	''' <summary>
	''' Each Changed event is raised only from its own setter, after the field has been updated, so
	''' a handler that reads the property sees the new value. The event is skipped when the value is
	''' unchanged or while _bSuppressDirty is true.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseChargeSentenceSentenceProvisionID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CaseChargeSentenceSentenceProvisionIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseChargeSentenceID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CaseChargeSentenceIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event SequenceChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event SentenceProvisionChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Years"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event YearsChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Months"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event MonthsChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Days"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event DaysChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Hours"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event HoursChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler


	Protected _CaseChargeSentenceSentenceProvisionID As Int32
	''' <summary>
	''' This column is the only one marked PrimaryKey:=true, and it is the field the ID override
	''' exposes.
	''' </summary>
	<DBColumn(False,DbType.Int32,PrimaryKey:=true,Description:="primary key for tblCaseChargeSentenceSentenceProvision.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="CaseChargeSentenceSentenceProvisionID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("primary key for tblCaseChargeSentenceSentenceProvision.")> _
   Public Overridable Property CaseChargeSentenceSentenceProvisionID() As Int32
	  Get
	    Return _CaseChargeSentenceSentenceProvisionID 
	  End Get
	  Set (value As Int32)
	    ' The inequality guard makes repeated assignments of the same value free of side effects.
	    ' Only a real change reaches ValueChanged and the event.
	    If _CaseChargeSentenceSentenceProvisionID <> value Then
				' ValueChanged is called before the assignment, so the field still holds the old
				' value when it is passed. If the two lines were swapped, the old and new
				' arguments would be the same.
				ValueChanged("CaseChargeSentenceSentenceProvisionID", _CaseChargeSentenceSentenceProvisionID, value)
	      _CaseChargeSentenceSentenceProvisionID = value
			  ' _bSuppressDirty gates only the event. ValueChanged and the assignment above still
			  ' run while it is set.
			  If Not _bSuppressDirty Then RaiseEvent CaseChargeSentenceSentenceProvisionIDChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _CaseChargeSentenceID As Int32
	''' <summary>
	''' Holds the ID of the parent case charge sentence record. The setter does not check whether
	''' that record exists, and 0 is the unset default.
	''' </summary>
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="ID from tblcasechargesentence to which this record is related.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="CaseChargeSentenceID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID from tblcasechargesentence to which this record is related.")> _
   Public Overridable Property CaseChargeSentenceID() As Int32
	  Get
	    Return _CaseChargeSentenceID 
	  End Get
	  Set (value As Int32)
	    If _CaseChargeSentenceID <> value Then
				ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, value)
	      _CaseChargeSentenceID = value
			  If Not _bSuppressDirty Then RaiseEvent CaseChargeSentenceIDChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _Sequence As Int32
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="Sequence",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="Sequence")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Sequence")> _
   Public Overridable Property Sequence() As Int32
	  Get
	    Return _Sequence 
	  End Get
	  Set (value As Int32)
	    ' Example: with Sequence at 3, assigning 3 does nothing. Assigning 4 calls
	    ' ValueChanged("Sequence", 3, 4), stores 4, and raises SequenceChanged.
	    If _Sequence <> value Then
				ValueChanged("Sequence", _Sequence, value)
	      _Sequence = value
			  If Not _bSuppressDirty Then RaiseEvent SequenceChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _SentenceProvision As String
	<DBColumn(True,DbType.AnsiString,PrimaryKey:=false,Description:="The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')",MaxLength:=50,DefaultValue:="",NativeType:="varchar",OBTS:=False, _
 	ColumnName:="SentenceProvision")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The sentence provision this record represents (tblLookup.LookupGroup = 'SentenceProvision')")> _
   Public Overridable Property SentenceProvision() As String
	  Get
	    Return _SentenceProvision 
	  End Get
	  Set (value As String)

	    ' Nothing is taken as an empty string, so assigning Nothing clears the field.
	    If value Is Nothing Then value = String.Empty
	    ' VB's <> treats Nothing and an empty string as equal, so assigning Nothing while the
	    ' field is empty does nothing.
	    If _SentenceProvision <> value Then
	      ' Both the comparison and this length check use the untrimmed value. For example, 48
	      ' characters padded with two spaces on each side is 52 long and throws, even though the
	      ' trimmed text would fit. When it throws, the field is left unchanged and nothing is
	      ' notified.
	      If value.Length > 50 Then
	        ' The exception carries the rejected value, the 50-character limit, the table name and
	        ' the name of the running accessor, which is the property's setter.
	        Throw New MaxLengthExceededException(value,50,GetTableName,System.Reflection.MethodBase.GetCurrentMethod().Name)
	      End If
				' ValueChanged receives the untrimmed value, while the field stores the trimmed
				' one. Assigning "X " when the field holds "X" therefore reports a change and
				' raises the event, although the stored text stays "X".
				ValueChanged("SentenceProvision", _SentenceProvision, value)
	      ' Trimming happens only on assignment. The getter returns exactly what was stored here.
	      _SentenceProvision = value.Trim
 			    If Not _bSuppressDirty Then RaiseEvent SentenceProvisionChanged(Me, EventArgs.Empty)
	    End If

	  End Set
	End Property

	Protected _Years As Int32
	''' <summary>
	''' Years, Months, Days and Hours are stored as independent counts with no carrying between
	''' them. For example, 18 months stays 18 months rather than becoming 1 year and 6 months. Any
	''' Int32 is accepted, including negative values.
	''' </summary>
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="The amount of years that the sentence sentence provision lasts.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="Years")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The amount of years that the sentence sentence provision lasts.")> _
   Public Overridable Property Years() As Int32
	  Get
	    Return _Years 
	  End Get
	  Set (value As Int32)
	    If _Years <> value Then
				ValueChanged("Years", _Years, value)
	      _Years = value
			  If Not _bSuppressDirty Then RaiseEvent YearsChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _Months As Int32
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="The amount of months that the sentence sentence provision lasts.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="Months")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The amount of months that the sentence sentence provision lasts.")> _
   Public Overridable Property Months() As Int32
	  Get
	    Return _Months 
	  End Get
	  Set (value As Int32)
	    If _Months <> value Then
				ValueChanged("Months", _Months, value)
	      _Months = value
			  If Not _bSuppressDirty Then RaiseEvent MonthsChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _Days As Int32
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="The amount of days that the sentence sentence provision lasts.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="Days")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The amount of days that the sentence sentence provision lasts.")> _
   Public Overridable Property Days() As Int32
	  Get
	    Return _Days 
	  End Get
	  Set (value As Int32)
	    If _Days <> value Then
				ValueChanged("Days", _Days, value)
	      _Days = value
			  If Not _bSuppressDirty Then RaiseEvent DaysChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _Hours As Int32
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="The amount of hours that the sentence sentence provision lasts.",MaxLength:=4,DefaultValue:="",NativeType:="int",OBTS:=False, _
 	ColumnName:="Hours")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The amount of hours that the sentence sentence provision lasts.")> _
 	Public Overridable Property Hours() As Int32
 	  Get
  	  Return _Hours 
	  End Get
  	Set (value As Int32)
	    If _Hours <> value Then
				ValueChanged("Hours", _Hours, value)
         _Hours = value
         If Not _bSuppressDirty Then RaiseEvent HoursChanged(Me, EventArgs.Empty)
       End If
	  End Set
	End Property

	Protected _CreateByUserID As Int32
	''' <summary>
	''' The DefaultValue text describes the column default in the database. The object itself starts
	''' this field at 0 from the constructors.
	''' </summary>
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="Party ID that created this record.",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=False, _
 	ColumnName:="CreateByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Int32
	  Get
	    Return _CreateByUserID 
	  End Get
	  Set (value As Int32)
	    If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
	      _CreateByUserID = value
			  If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _CreateDate As Date
	''' <summary>
	''' The attribute records a database default. In memory, CreateDate starts at DateTime.MinValue
	''' until it is assigned or loaded.
	''' </summary>
	<DBColumn(True,DbType.DateTime,PrimaryKey:=false,Description:="The date/time this record was created.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=False, _
 	ColumnName:="CreateDate")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As Date
	  Get
	    Return _CreateDate 
	  End Get
	  Set (value As Date)
       ' Dates are compared with full precision. Two values that differ only in ticks count as a
       ' change and raise CreateDateChanged.
       If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
	      _CreateDate = value
			  If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _ModifyByUserID As Int32
	<DBColumn(True,DbType.Int32,PrimaryKey:=false,Description:="Party ID that last modified this record.",MaxLength:=4,DefaultValue:="((0))",NativeType:="int",OBTS:=False, _
 	ColumnName:="ModifyByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Int32
	  Get
	    Return _ModifyByUserID 
	  End Get
	  Set (value As Int32)
	    If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
	      _ModifyByUserID = value
			  If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
	  End Set
	End Property

	Protected _ModifyDate As Date
	''' <summary>
	''' Like CreateDate, this field begins as DateTime.MinValue in memory. The setter does not
	''' update it automatically when other fields change.
	''' </summary>
	<DBColumn(True,DbType.DateTime,PrimaryKey:=false,Description:="The last date/time this record was modified.",MaxLength:=8,DefaultValue:="(getdate())",NativeType:="datetime",OBTS:=False, _
 	ColumnName:="ModifyDate")> _
   <System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As Date
	  Get
	    Return _ModifyDate 
	  End Get
	  Set (value As Date)
       ' The comparison and notification follow the same pattern as the other setters. A different
       ' timestamp passes its old and new values to ValueChanged before the field is stored.
       If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
	      _ModifyDate = value
 			    If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
	    End If
	  End Set
	End Property

 	#Region "Dispose"

	''' <summary>
   '''     Dispose of this object's resources.
   ''' </summary>
   Protected Overrides Sub Dispose(disposing As Boolean)
    ' The base disposal runs first, while the global pointer is still available to it. After this
    ' pointer is cleared, GlobalClass falls back to GlobalsShared.
    MyBase.Dispose(disposing)
     _GlobalClass = Nothing
  End Sub

	#End Region

End Class
