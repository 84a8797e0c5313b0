' Holds ten string column properties and nine child collections for one case charge row, plus
' cleanup of the cached collections. Every text setter turns Nothing into an empty string,
' enforces a length limit on some columns, passes the old and new values to ValueChanged, stores
' the trimmed text and raises that field's changed event unless _bSuppressDirty is set. Every
' collection property builds its collection on first read and loads rows whose CaseChargeID
' matches, but only when ID is above zero. It then links the collection back to this item, runs
' InitChildClass and caches the result. Dispose drops the cached collections along with
' _GlobalClass.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

Imports System.Data.SqlClient
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Collections
Imports FENRIZA.SharedRemoting.Data
Imports ElvaRo
Imports System.ComponentModel
Imports FENRIZA.Court
Partial Public MustInherit Class cBaseCaseCharge
	Inherits FENRIZABaseClassItem

#Region "Class Level Variable Declarations"		
#End Region


#Region "Database Property Fields"
	''' <summary>
	''' Defines the Accept Recommended TextField #17 Max Limit of 500 Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #17 Max Limit of 500", _
	MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField17"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #17 Max Limit of 500")> Public Overridable Property TextField17() as String
		Get
			' Returns the value as the setter stored it, which is trimmed and can differ from the
			' string last assigned.
			Return _TextField17
		End Get
		Set(value as String)
			' VB's <> treats Nothing and "" as equal, so assigning Nothing to an empty field
			' does nothing. Assigning Nothing to a non-empty field clears it to an empty
			' string. The test uses the untrimmed value. With the
			' field holding "abc", setting "abc " passes the test, records a change and raises
			' the event, yet the stored value stays "abc".
			If _TextField17 <> value Then
				' Replacing Nothing here keeps the Length test and the Trim call below from
				' running against a null reference.
				If value Is Nothing Then value = String.Empty
				' The limit matches the MaxLength of 500 in the column attribute and is measured
				' before trimming. So 498 characters followed by three spaces (501 in all) throws,
				' even though only 498 would be stored. The method name passed is the setter's
				' own, set_TextField17.
				If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				' ValueChanged runs before the field is overwritten, so it receives the previous
				' stored value as the old value. The new value it sees is the untrimmed one, not
				' what ends up stored. A throw on the line above skips this call, so a rejected
				' value records no change.
				ValueChanged("TextField17", _TextField17, value)
				' Only the stored copy is trimmed: assigning "  abc  " stores "abc", while
				' ValueChanged was given "  abc  ".
				_TextField17 = value.Trim()
				' ValueChanged above runs whatever _bSuppressDirty holds; only this event is held
				' back when the flag is True.
				if me._bSuppressDirty = false then RaiseEvent TextField17Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #18 Max Limit of 500 Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #18 Max Limit of 500", _
	MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField18"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #18 Max Limit of 500")> Public Overridable Property TextField18() as String
		Get
			' Returns the trimmed value the setter stored.
			Return _TextField18
		End Get
		Set(value as String)
			' Follows the same sequence as TextField17, with its own backing field, column name
			' and event.
			If _TextField18 <> value Then
				If value Is Nothing Then value = String.Empty
				' Tested against 500 on the untrimmed value, so leading and trailing spaces count
				' toward the limit.
				If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				' Called while the field still holds the old value; moving it below the assignment
				' would report the new value as both old and new.
				ValueChanged("TextField18", _TextField18, value)
				_TextField18 = value.Trim()
				' The change has already reached ValueChanged even when this event is suppressed.
				if me._bSuppressDirty = false then RaiseEvent TextField18Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #19 Max Limit of 500 Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #19 Max Limit of 500", _
	MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField19"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #19 Max Limit of 500")> Public Overridable Property TextField19() as String
		Get
			Return _TextField19
		End Get
		Set(value as String)
			' Same comparison as TextField17: Nothing matches an empty field, and the untrimmed
			' value is compared.
			If _TextField19 <> value Then
				If value Is Nothing Then value = String.Empty
				' The 500-character limit is checked before ValueChanged, so an oversized value
				' leaves both the field and the change record untouched.
				If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("TextField19", _TextField19, value)
				' Trimming happens only here, after ValueChanged has seen the raw value.
				_TextField19 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField19Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #20 Max Limit of 500 Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #20 Max Limit of 500", _
	MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField20"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #20 Max Limit of 500")> Public Overridable Property TextField20() as String
		Get
			Return _TextField20
		End Get
		Set(value as String)
			' Same setter sequence as TextField17, applied to the TextField20 column.
			If _TextField20 <> value Then
				If value Is Nothing Then value = String.Empty
				' A value of exactly 500 characters passes; 501 throws MaxLengthExceededException.
				If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("TextField20", _TextField20, value)
				' The stored value is trimmed, so reading it back can return a shorter string than
				' was assigned.
				_TextField20 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField20Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #21 No Max Limit Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #21 No Max Limit", _
 	MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField21"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #21 No Max Limit")> Public Overridable Property TextField21() as String
		Get
			Return _TextField21
		End Get
		Set(value as String)
			' No length check here, and the column attribute declares MaxLength -1. Otherwise
			' the rules match TextField17: Nothing equals an empty field, Nothing over text
			' clears it, and the comparison uses the untrimmed value.
			If _TextField21 <> value Then 
				' With no length test, a string of any size is accepted, reported to ValueChanged
				' and stored trimmed.
				If value Is Nothing Then value = String.Empty
				' The old value passed is still the stored one because the assignment comes after
				' this call.
				ValueChanged("TextField21", _TextField21, value)
				_TextField21 = value.Trim()
				' Raised only when _bSuppressDirty is False; ValueChanged has run either way.
				if me._bSuppressDirty = false then RaiseEvent TextField21Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #22 No Max Limit Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #22 No Max Limit", _
 	MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField22"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #22 No Max Limit")> Public Overridable Property TextField22() as String
		Get
			Return _TextField22
		End Get
		Set(value as String)
			' Same unlimited-length sequence as TextField21, for the TextField22 column.
			If _TextField22 <> value Then 
				If value Is Nothing Then value = String.Empty
				ValueChanged("TextField22", _TextField22, value)
				' Trimmed on store; ValueChanged above received the untrimmed value.
				_TextField22 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField22Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #23 No Max Limit Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #23 No Max Limit", _
 	MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField23"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #23 No Max Limit")> Public Overridable Property TextField23() as String
		Get
			Return _TextField23
		End Get
		Set(value as String)
			' Same unlimited-length sequence as TextField21, for the TextField23 column.
			If _TextField23 <> value Then 
				If value Is Nothing Then value = String.Empty
				ValueChanged("TextField23", _TextField23, value)
				' Trimmed on store, so "x " is kept as "x".
				_TextField23 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField23Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #24 No Max Limit Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #24 No Max Limit", _
 	MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField24"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #24 No Max Limit")> Public Overridable Property TextField24() as String
		Get
			Return _TextField24
		End Get
		Set(value as String)
			' Same unlimited-length sequence as TextField21, for the TextField24 column.
			If _TextField24 <> value Then 
				If value Is Nothing Then value = String.Empty
				ValueChanged("TextField24", _TextField24, value)
				' Trimmed on store; the comparison on the next assignment is made against this
				' trimmed value.
				_TextField24 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField24Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Accept Recommended TextField #25 No Max Limit Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Accept Recommended TextField #25 No Max Limit", _
 	MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="TextField25"),CategoryAttribute("Database Fields"),DescriptionAttribute("Accept Recommended TextField #25 No Max Limit")> Public Overridable Property TextField25() as String
		Get
			Return _TextField25
		End Get
		Set(value as String)
			' Same unlimited-length sequence as TextField21, for the TextField25 column.
			If _TextField25 <> value Then 
				If value Is Nothing Then value = String.Empty
				ValueChanged("TextField25", _TextField25, value)
				' Trimmed on store after ValueChanged has been given the raw value.
				_TextField25 = value.Trim()
				if me._bSuppressDirty = false then RaiseEvent TextField25Changed(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Defines the Field for entering additional free type court provisions. Max Limit of 255 Property
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True,  System.Data.DbType.AnsiString, PrimaryKey := FALSE, Description:="Field for entering additional free type court provisions.", _
	MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=FALSE, ColumnName:="CourtProvision"),CategoryAttribute("Database Fields"),DescriptionAttribute("Field for entering additional free type charge provisions.")> Public Overridable Property CourtProvision() as String
		Get
			' Returns the trimmed value stored by the setter.
			Return _CourtProvision
		End Get
		Set(value as String)
			' Same comparison rules as the text fields above: Nothing matches an empty field, and
			' the untrimmed value is compared.
			If _CourtProvision <> value Then
				If value Is Nothing Then value = String.Empty
				' The limit here is 255, matching the attribute. A 256-character value throws
				' before ValueChanged is called, so the field and the change record stay as they
				' were.
				If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				ValueChanged("CourtProvision", _CourtProvision, value)
				' Stored trimmed, so 255 characters that include trailing spaces are saved
				' shorter.
				_CourtProvision = value.Trim()
				' Raised only when _bSuppressDirty is False.
				if me._bSuppressDirty = false then RaiseEvent CourtProvisionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

#Region "Foreign Key Child Items"
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeProbationCondition", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeProbationConditions() as cCaseChargeProbationConditions
		Get
			' The collection is created and loaded once, then cached. Later reads return the same
			' instance without querying, so rows written to the table afterwards are not seen
			' until the field is set back to Nothing, as Dispose does.
			If _FKT_CaseChargeProbationConditions Is Nothing Then
				' The collection is built with the same _DB_ and _GlobalClass this item holds.
				_FKT_CaseChargeProbationConditions = New cCaseChargeProbationConditions(_DB_, _GlobalClass)
				' An item whose ID is zero or less skips the query and gets an empty collection,
				' which still receives the parent links below.
				If Me.ID > 0 Then
					' The column list and table name come from the collection itself, so the
					' SELECT follows its column definitions. The SQL Server hint WITH (NOLOCK)
					' reads without taking shared locks, so rows from uncommitted transactions can
					' be returned.
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeProbationConditions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeProbationConditions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					' The filter uses CaseChargeID while the guard above tests ID, and the value
					' goes in as a parameter rather than being joined into the SQL text.
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeProbationConditions.Load(cmdSelect)
					Catch
						' On failure the field goes back to Nothing, so the next read retries the
						' load instead of returning a partly filled collection; Throw then
						' rethrows the original exception.
						_FKT_CaseChargeProbationConditions = Nothing
						Throw
					Finally
						' The command is disposed whether Load succeeds or throws.
						cmdSelect.Dispose()
					End Try
				End If	
				' Parent links are set after loading, and also for new items that skipped the
				' query.
				_FKT_CaseChargeProbationConditions.ParentItem = me
				_FKT_CaseChargeProbationConditions.ParentCaseCharge = Me
				' InitChildClass runs last, after both parent references are in place.
				InitChildClass(_FKT_CaseChargeProbationConditions)
			End If				
			' Every later read returns this same cached instance.
			Return _FKT_CaseChargeProbationConditions
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeProbationDosage", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeProbationDosages() as cCaseChargeProbationDosages
		Get
			' Same lazy load-once pattern as CaseChargeProbationConditions, for the probation
			' dosage collection.
			If _FKT_CaseChargeProbationDosages Is Nothing Then
				_FKT_CaseChargeProbationDosages = New cCaseChargeProbationDosages(_DB_, _GlobalClass)
				' Unsaved items with an ID of zero or less get an empty collection and no query.
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeProbationDosages.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeProbationDosages.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeProbationDosages.Load(cmdSelect)
					Catch
						' A failed load leaves the field Nothing so the next read tries again; the
						' exception is rethrown.
						_FKT_CaseChargeProbationDosages = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				' Parent links are wired whether or not rows were loaded.
				_FKT_CaseChargeProbationDosages.ParentItem = me
				_FKT_CaseChargeProbationDosages.ParentCaseCharge = Me
				InitChildClass(_FKT_CaseChargeProbationDosages)
			End If				
			Return _FKT_CaseChargeProbationDosages
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeProbationSanction", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeProbationSanctions() as cCaseChargeProbationSanctions
		Get
			' Same lazy load-once pattern, for the probation sanction collection.
			If _FKT_CaseChargeProbationSanctions Is Nothing Then
				_FKT_CaseChargeProbationSanctions = New cCaseChargeProbationSanctions(_DB_, _GlobalClass)
				' The query runs only for an item whose ID is above zero.
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeProbationSanctions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeProbationSanctions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeProbationSanctions.Load(cmdSelect)
					Catch
						' Reset on failure so a half-loaded collection is never cached.
						_FKT_CaseChargeProbationSanctions = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeProbationSanctions.ParentItem = me
				_FKT_CaseChargeProbationSanctions.ParentCaseCharge = Me
				' InitChildClass follows the parent assignments, as in the other collection
				' properties.
				InitChildClass(_FKT_CaseChargeProbationSanctions)
			End If				
			Return _FKT_CaseChargeProbationSanctions
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeRecommendation", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeRecommendations() as cCaseChargeRecommendations
		Get
			' Same lazy load-once pattern, for the recommendation collection.
			If _FKT_CaseChargeRecommendations Is Nothing Then
				_FKT_CaseChargeRecommendations = New cCaseChargeRecommendations(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeRecommendations.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeRecommendations.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					' Rows are matched on this item's CaseChargeID value.
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeRecommendations.Load(cmdSelect)
					Catch
						' Cleared on failure so the next access retries the query.
						_FKT_CaseChargeRecommendations = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeRecommendations.ParentItem = me
				_FKT_CaseChargeRecommendations.ParentCaseCharge = Me
				InitChildClass(_FKT_CaseChargeRecommendations)
			End If				
			' Cached after the first read; later reads do not requery.
			Return _FKT_CaseChargeRecommendations
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentence", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeSentences() as cCaseChargeSentences
		Get
			' Same lazy load-once pattern, for the sentence collection.
			If _FKT_CaseChargeSentences Is Nothing Then
				_FKT_CaseChargeSentences = New cCaseChargeSentences(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					' Column list and table name come from cCaseChargeSentences, read with NOLOCK.
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeSentences.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentences.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeSentences.Load(cmdSelect)
					Catch
						' Cleared on failure before the exception is rethrown.
						_FKT_CaseChargeSentences = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeSentences.ParentItem = me
				_FKT_CaseChargeSentences.ParentCaseCharge = Me
				InitChildClass(_FKT_CaseChargeSentences)
			End If				
			' The cached collection is returned on this and every later read.
			Return _FKT_CaseChargeSentences
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentenceProvision", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeSentenceProvisions() as cCaseChargeSentenceProvisions
		Get
			' Same lazy load-once pattern, for the sentence provision collection.
			If _FKT_CaseChargeSentenceProvisions Is Nothing Then
				_FKT_CaseChargeSentenceProvisions = New cCaseChargeSentenceProvisions(_DB_, _GlobalClass)
				' Unsaved items skip the query and get an empty collection.
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeSentenceProvisions.Load(cmdSelect)
					Catch
						_FKT_CaseChargeSentenceProvisions = Nothing
						Throw
					Finally
						' The command is disposed on both the success and failure paths.
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeSentenceProvisions.ParentItem = me
				_FKT_CaseChargeSentenceProvisions.ParentCaseCharge = Me
				InitChildClass(_FKT_CaseChargeSentenceProvisions)
			End If				
			' Returned from the cache on later reads.
			Return _FKT_CaseChargeSentenceProvisions
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentenceStatus", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeSentenceStatuses() as cCaseChargeSentenceStatuses
		Get
			' Same lazy load-once pattern, for the sentence status collection.
			If _FKT_CaseChargeSentenceStatuses Is Nothing Then
				_FKT_CaseChargeSentenceStatuses = New cCaseChargeSentenceStatuses(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeSentenceStatuses.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceStatuses.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeSentenceStatuses.Load(cmdSelect)
					Catch
						' Reset so a failed load is retried on the next read.
						_FKT_CaseChargeSentenceStatuses = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeSentenceStatuses.ParentItem = me
				_FKT_CaseChargeSentenceStatuses.ParentCaseCharge = Me
				' Initialised only after both parent references are set.
				InitChildClass(_FKT_CaseChargeSentenceStatuses)
			End If				
			Return _FKT_CaseChargeSentenceStatuses
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSpecialSentenceProvision", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property CaseChargeSpecialSentenceProvisions() as cCaseChargeSpecialSentenceProvisions
		Get
			' Same lazy load-once pattern, for the special sentence provision collection.
			If _FKT_CaseChargeSpecialSentenceProvisions Is Nothing Then
				_FKT_CaseChargeSpecialSentenceProvisions = New cCaseChargeSpecialSentenceProvisions(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					Dim strSQL as String = "SELECT " & _FKT_CaseChargeSpecialSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSpecialSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_CaseChargeSpecialSentenceProvisions.Load(cmdSelect)
					Catch
						' Cleared on failure and the exception rethrown.
						_FKT_CaseChargeSpecialSentenceProvisions = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_CaseChargeSpecialSentenceProvisions.ParentItem = me
				_FKT_CaseChargeSpecialSentenceProvisions.ParentCaseCharge = Me
				InitChildClass(_FKT_CaseChargeSpecialSentenceProvisions)
			End If				
			' Cached instance returned on later reads.
			Return _FKT_CaseChargeSpecialSentenceProvisions
		End Get
	End Property
			
	''' <summary>
	''' Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID 
	''' </summary> 
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPartyImage", "CaseChargeID", "tblCaseCharge", "CaseChargeID", CascadeSave:=true), _
	DescriptionAttribute("Returns a Collection of rows from dbo.tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on values of CaseChargeID "), _
	CategoryAttribute("ForeignKeyChildProperty")> Public Overridable ReadOnly Property PartyImages() as cPartyImages
		Get
			' Same lazy load-once pattern, for a collection whose rows are also keyed by
			' CaseChargeID.
			If _FKT_PartyImages Is Nothing Then
				_FKT_PartyImages = New cPartyImages(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					' The table name comes from cPartyImages.GetTableName, and rows are matched on
					' CaseChargeID as in the other collections.
					Dim strSQL as String = "SELECT " & _FKT_PartyImages.GetCSVListofDBFields & " FROM " & _FKT_PartyImages.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
					Dim cmdSelect as DbCommand = _DB.GetCommand(strSQL)
					cmdSelect.Parameters.Add(_DB.Param("@CaseChargeID", Me.CaseChargeID))
					Try
						_FKT_PartyImages.Load(cmdSelect)
					Catch
						' Cleared on failure so the next read retries.
						_FKT_PartyImages = Nothing
						Throw
					Finally
						cmdSelect.Dispose()
					End Try
				End If	
				_FKT_PartyImages.ParentItem = me
				' ParentCaseCharge is set here too, just as on the charge-specific collections.
				_FKT_PartyImages.ParentCaseCharge = Me
				InitChildClass(_FKT_PartyImages)
			End If				
			Return _FKT_PartyImages
		End Get
	End Property
			
#End Region

#Region "Object Cleanup"
	''' <summary>
	''' Base cleanup runs first, then this class releases its cached collections and _GlobalClass.
	''' </summary>
	Protected Overrides Sub Dispose(disposing as Boolean)	
		MyBase.Dispose(disposing) ' Make sure to call the base classes Dispose Method		
		' The collections are only dereferenced here, not disposed; a child property read after
		' this would build and query a fresh collection.
		_FKT_CaseChargeProbationConditions = Nothing
		_FKT_CaseChargeProbationDosages = Nothing
		_FKT_CaseChargeProbationSanctions = Nothing
		_FKT_CaseChargeRecommendations = Nothing
		_FKT_CaseChargeSentences = Nothing
		_FKT_CaseChargeSentenceProvisions = Nothing
		_FKT_CaseChargeSentenceStatuses = Nothing
		_FKT_CaseChargeSpecialSentenceProvisions = Nothing
		_FKT_PartyImages = Nothing
		' _GlobalClass is cleared too, so any collection built after Dispose would be constructed
		' with Nothing for it.
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
