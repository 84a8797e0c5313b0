' Lazily loads and caches the child row collections of a court type, and defines the base
' collection class for the court type to division joiner rows. Each child property on
' cBaseCourtType builds its collection on first access. It queries the child table by CourtTypeID
' only when the court type has a positive ID, then links the collection back to this item through
' ParentItem and ParentCourtType and hands it to InitChildClass. The collections stay cached in
' _FKT_ fields until Dispose clears them. cBaseCourtTypeDivisions loads rows by one indexed column
' at a time, finds loaded items by a field value, and holds optional parent back-references.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common


''' <summary>
''' Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc. - Individual Row Class for the tblCourtType Table
''' </summary>
Partial Public MustInherit Class cBaseCourtType
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	
	
	''' <summary>
	''' Child rows of tblBondTypeBondStatus for this court type. They are loaded once and then
	''' served from _FKT_BondTypeBondStatuses on each later call. Every child property below repeats
	''' this pattern with a different collection type, so a change to one usually belongs in all of
	''' them.
	''' </summary>
	<ForeignKeyTable("tblBondTypeBondStatus", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property BondTypeBondStatuses() as cBondTypeBondStatuses
		Get
			' A Nothing cache means first access, a failed earlier load, or a Dispose. Each of
			' these cases rebuilds the collection from scratch.
			If _FKT_BondTypeBondStatuses Is Nothing Then
				' The child is built with this item's _DB_ and _GlobalClass, so its query goes
				' through the same database object as this item.
				_FKT_BondTypeBondStatuses = New cBondTypeBondStatuses(_DB_, _GlobalClass)
				' An ID of zero or less skips the query. The caller then gets an empty collection,
				' which is still linked to this parent below. For example, a court type with ID 0
				' returns an empty BondTypeBondStatuses without touching the database.
				If Me.ID > 0 Then
					' The column list and table name come from the child collection, so the SQL
					' follows that class's field list. Only the key value is passed as a
					' parameter. NOLOCK reads without taking shared locks, so rows from
					' uncommitted transactions can appear in the result.
					Dim strCommandText as string = "SELECT " + _FKT_BondTypeBondStatuses.GetCSVListofDBFields() + " FROM " + _FKT_BondTypeBondStatuses.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					' The guard above tests ID, but the bound value is the _CourtTypeID field, so
					' the two must agree for the right rows to load.
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_BondTypeBondStatuses.Load(dbCmd)
					Catch
						' Clearing the cache before rethrowing keeps a partly loaded collection
						' from being returned later. The next access runs the query again instead.
						_FKT_BondTypeBondStatuses = Nothing
						Throw
					Finally
						' Dispose is called only after Load has ended, so the command stays alive
						' for the whole load.
						dbCmd.Dispose
					End Try
				End If
				
				' The parent links are set whether or not a query ran. They are skipped only when
				' the load threw, because Throw leaves the getter before this point.
				_FKT_BondTypeBondStatuses.ParentItem = me
				_FKT_BondTypeBondStatuses.ParentCourtType = me
				' Called last, once both parent links are in place.
				InitChildClass(_FKT_BondTypeBondStatuses)
			End If
			' Returns the same instance on every call until the field is cleared, so changes made
			' to the returned collection persist between calls.
			Return _FKT_BondTypeBondStatuses
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCasePartyType for this court type. They follow the same lazy load,
	''' empty-when-unsaved and reset-on-failure rules as BondTypeBondStatuses.
	''' </summary>
	<ForeignKeyTable("tblCasePartyType", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CasePartyTypes() as cCasePartyTypes
		Get
			' Cache check; only a Nothing field leads to a new collection and possibly a query.
			If _FKT_CasePartyTypes Is Nothing Then
				_FKT_CasePartyTypes = New cCasePartyTypes(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					' The SQL filters on CourtTypeID, so the child table must carry that column
					' under exactly this name.
					Dim strCommandText as string = "SELECT " + _FKT_CasePartyTypes.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyTypes.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CasePartyTypes.Load(dbCmd)
					Catch
						' A failed load leaves the field Nothing, so this property never hands
						' back a collection whose Load threw.
						_FKT_CasePartyTypes = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				' Both links point at this same item: ParentItem is the general link, and
				' ParentCourtType is the typed one.
				_FKT_CasePartyTypes.ParentItem = me
				_FKT_CasePartyTypes.ParentCourtType = me
				InitChildClass(_FKT_CasePartyTypes)
			End If
			Return _FKT_CasePartyTypes
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCaseType for this court type, cached in _FKT_CaseTypes once built.
	''' </summary>
	<ForeignKeyTable("tblCaseType", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CaseTypes() as cCaseTypes
		Get
			If _FKT_CaseTypes Is Nothing Then
				_FKT_CaseTypes = New cCaseTypes(_DB_, _GlobalClass)
				' An unsaved court type gets an empty, linked cCaseTypes without a query.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CaseTypes.GetCSVListofDBFields() + " FROM " + _FKT_CaseTypes.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CaseTypes.Load(dbCmd)
					Catch
						' Reset before rethrowing so the next call retries the load.
						_FKT_CaseTypes = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CaseTypes.ParentItem = me
				_FKT_CaseTypes.ParentCourtType = me
				InitChildClass(_FKT_CaseTypes)
			End If
			Return _FKT_CaseTypes
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeCourtResult for this court type, loaded on first access.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeCourtResult", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeCourtResults() as cCourtTypeCourtResults
		Get
			If _FKT_CourtTypeCourtResults Is Nothing Then
				_FKT_CourtTypeCourtResults = New cCourtTypeCourtResults(_DB_, _GlobalClass)
				' Query only for a stored court type; a zero or negative ID gives an empty
				' collection.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeCourtResults.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeCourtResults.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeCourtResults.Load(dbCmd)
					Catch
						' Failure leaves no cached collection, and the exception reaches the
						' caller unchanged.
						_FKT_CourtTypeCourtResults = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeCourtResults.ParentItem = me
				_FKT_CourtTypeCourtResults.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeCourtResults)
			End If
			Return _FKT_CourtTypeCourtResults
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeDivision for this court type. The collection type's base class,
	''' cBaseCourtTypeDivisions, appears below. This getter is where its ParentCourtType gets set.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeDivision", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeDivisions() as cCourtTypeDivisions
		Get
			If _FKT_CourtTypeDivisions Is Nothing Then
				_FKT_CourtTypeDivisions = New cCourtTypeDivisions(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					' This produces the same SELECT that cBaseCourtTypeDivisions.LoadByCourtTypeID
					' builds. The difference is that this path also links the collection to its
					' parent.
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeDivisions.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeDivisions.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeDivisions.Load(dbCmd)
					Catch
						' Reset on failure so a broken load is not cached.
						_FKT_CourtTypeDivisions = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeDivisions.ParentItem = me
				' Fills _FKP_CourtType on the division collection. LoadByCourtTypeID, called
				' directly, does not set it.
				_FKT_CourtTypeDivisions.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeDivisions)
			End If
			Return _FKT_CourtTypeDivisions
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeEventType for this court type, built once and reused.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeEventType", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeEventTypes() as cCourtTypeEventTypes
		Get
			If _FKT_CourtTypeEventTypes Is Nothing Then
				_FKT_CourtTypeEventTypes = New cCourtTypeEventTypes(_DB_, _GlobalClass)
				' With an ID of zero or less, no command is created at all, so there is nothing to
				' dispose on that path.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeEventTypes.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeEventTypes.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeEventTypes.Load(dbCmd)
					Catch
						' Reset before rethrowing keeps the cache consistent with the database.
						_FKT_CourtTypeEventTypes = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeEventTypes.ParentItem = me
				_FKT_CourtTypeEventTypes.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeEventTypes)
			End If
			Return _FKT_CourtTypeEventTypes
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeFee for this court type, cached in _FKT_CourtTypeFees.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeFee", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeFees() as cCourtTypeFees
		Get
			If _FKT_CourtTypeFees Is Nothing Then
				_FKT_CourtTypeFees = New cCourtTypeFees(_DB_, _GlobalClass)
				' An unsaved court type returns an empty fee collection, which is still linked to
				' this parent.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeFees.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeFees.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeFees.Load(dbCmd)
					Catch
						' A failed fee load leaves nothing cached, so the next access queries
						' again.
						_FKT_CourtTypeFees = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeFees.ParentItem = me
				_FKT_CourtTypeFees.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeFees)
			End If
			Return _FKT_CourtTypeFees
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypePresentation for this court type, loaded on first access.
	''' </summary>
	<ForeignKeyTable("tblCourtTypePresentation", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypePresentations() as cCourtTypePresentations
		Get
			If _FKT_CourtTypePresentations Is Nothing Then
				_FKT_CourtTypePresentations = New cCourtTypePresentations(_DB_, _GlobalClass)
				' The query runs only for a positive ID.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypePresentations.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypePresentations.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypePresentations.Load(dbCmd)
					Catch
						' Reset on failure so callers never see a partial result.
						_FKT_CourtTypePresentations = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypePresentations.ParentItem = me
				_FKT_CourtTypePresentations.ParentCourtType = me
				InitChildClass(_FKT_CourtTypePresentations)
			End If
			Return _FKT_CourtTypePresentations
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeQuery for this court type, cached after the first call.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeQuery", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeQueries() as cCourtTypeQueries
		Get
			If _FKT_CourtTypeQueries Is Nothing Then
				_FKT_CourtTypeQueries = New cCourtTypeQueries(_DB_, _GlobalClass)
				' No query for an unsaved court type; the empty collection is still returned and
				' linked.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeQueries.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeQueries.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeQueries.Load(dbCmd)
					Catch
						' Reset before rethrowing so the next call retries.
						_FKT_CourtTypeQueries = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeQueries.ParentItem = me
				_FKT_CourtTypeQueries.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeQueries)
			End If
			Return _FKT_CourtTypeQueries
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblCourtTypeStatute for this court type, cached in _FKT_CourtTypeStatutes.
	''' </summary>
	<ForeignKeyTable("tblCourtTypeStatute", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property CourtTypeStatutes() as cCourtTypeStatutes
		Get
			If _FKT_CourtTypeStatutes Is Nothing Then
				_FKT_CourtTypeStatutes = New cCourtTypeStatutes(_DB_, _GlobalClass)
				' The query runs only when ID is greater than zero.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_CourtTypeStatutes.GetCSVListofDBFields() + " FROM " + _FKT_CourtTypeStatutes.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_CourtTypeStatutes.Load(dbCmd)
					Catch
						' A failed load clears the cache and passes the exception on.
						_FKT_CourtTypeStatutes = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_CourtTypeStatutes.ParentItem = me
				_FKT_CourtTypeStatutes.ParentCourtType = me
				InitChildClass(_FKT_CourtTypeStatutes)
			End If
			Return _FKT_CourtTypeStatutes
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblDocketGroup for this court type, built once and reused.
	''' </summary>
	<ForeignKeyTable("tblDocketGroup", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property DocketGroups() as cDocketGroups
		Get
			If _FKT_DocketGroups Is Nothing Then
				_FKT_DocketGroups = New cDocketGroups(_DB_, _GlobalClass)
				' An unsaved court type gets an empty docket group collection.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_DocketGroups.GetCSVListofDBFields() + " FROM " + _FKT_DocketGroups.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_DocketGroups.Load(dbCmd)
					Catch
						' Reset on failure so the next access starts over.
						_FKT_DocketGroups = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_DocketGroups.ParentItem = me
				_FKT_DocketGroups.ParentCourtType = me
				InitChildClass(_FKT_DocketGroups)
			End If
			Return _FKT_DocketGroups
		End Get
	End Property
	
	''' <summary>
	''' Child rows of tblFeeGroup for this court type, cached in _FKT_FeeGroups.
	''' </summary>
	<ForeignKeyTable("tblFeeGroup", "CourtTypeID", "tblCourtType", "CourtTypeID", CascadeSave:=true), DescriptionAttribute("Returns a Collection of rows from dbo.tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on values of CourtTypeID "), CategoryAttribute("ForeignKeyChildProperty")>  _
	Public Overridable ReadOnly Property FeeGroups() as cFeeGroups
		Get
			If _FKT_FeeGroups Is Nothing Then
				_FKT_FeeGroups = New cFeeGroups(_DB_, _GlobalClass)
				' The query runs only for a stored court type with a positive ID.
				If Me.ID > 0 Then
					Dim strCommandText as string = "SELECT " + _FKT_FeeGroups.GetCSVListofDBFields() + " FROM " + _FKT_FeeGroups.GetTableName() + " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
					Dim dbCmd as DBCommand =  MyBase._DB.GetCommand(strCommandText)
					dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", _CourtTypeID))
					Try
						_FKT_FeeGroups.Load(dbCmd)
					Catch
						' Reset before rethrowing keeps a failed fee group load out of the cache.
						_FKT_FeeGroups = Nothing
						Throw
					Finally
						dbCmd.Dispose
					End Try
				End If
				
				_FKT_FeeGroups.ParentItem = me
				_FKT_FeeGroups.ParentCourtType = me
				InitChildClass(_FKT_FeeGroups)
			End If
			Return _FKT_FeeGroups
		End Get
	End Property
	
	''' <summary>
	''' Clean up objects
	''' </summary>
	''' <param name="disposing"></param>
	Protected Overloads Overrides Sub Dispose(ByVal disposing as Boolean)
		' The base class is disposed first. Then each cached child collection reference is set to
		' Nothing; the collections are released here, not disposed.
		MyBase.Dispose(disposing)
		' Cleared together with the other cached child collections so that no cached child
		' outlives Dispose.
		_FKT_AutoDispositions = Nothing
		_FKT_BondTypeBondStatuses = Nothing
		_FKT_CasePartyTypes = Nothing
		_FKT_CaseTypes = Nothing
		_FKT_CourtTypeCourtResults = Nothing
		_FKT_CourtTypeDivisions = Nothing
		_FKT_CourtTypeEventTypes = Nothing
		_FKT_CourtTypeFees = Nothing
		_FKT_CourtTypePresentations = Nothing
		_FKT_CourtTypeQueries = Nothing
		_FKT_CourtTypeStatutes = Nothing
		_FKT_DocketGroups = Nothing
		_FKT_FeeGroups = Nothing
		' The global pointer is dropped last, after every child reference.
		_GlobalClass = Nothing
	End Sub

End Class


''' <summary>
''' Collection of cCourtTypeDivision objects for tblCourtTypeDivision Table - Joiner table between tblCourtType and tblDivision
''' </summary>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfoAttribute("tblCourtTypeDivision", "Joiner table between tblCourtType and tblDivision", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfoAttribute.eClassType.NORMAL, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfoAttribute.eCollectionOrItem.COLLECTION, SingleClassName:="cCourtTypeDivision", CollectionClassName:="cCourtTypeDivisions", IsAdminClass:=true, HasGlobalPointer:=true, IsSettingsClass:=false, ExcludeAudit:=false, ExcludeModify := false)> _
	<Serializable(), DescriptionAttribute("Collection of cCourtTypeDivision objects for tblCourtTypeDivision Table - Joiner table between tblCourtType and tblDivision")> _
	Public MustInherit Class cBaseCourtTypeDivisions
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCourtTypeDivision)
	
	''' <summary>
	''' Set only when a caller passes a global object other than the shared one. While it is
	''' Nothing, GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass as cGlobal = Nothing
	
	Public ReadOnly Property GlobalClass() as cGlobal
		Get
			' A stored global wins. Otherwise the current GlobalsShared is read on each call, so
			' changes to the shared instance show through.
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property
	
	
	''' <summary>
	''' Optional parent back-references, Nothing unless set. The CourtTypeDivisions getter on
	''' cBaseCourtType fills ParentCourtType; the other two have setters only.
	''' </summary>
	Protected _FKP_CaseType as cCaseType = Nothing
	Protected _FKP_Division as cDivision = Nothing
	Protected _FKP_CourtType as cCourtType = Nothing
	
	''' <summary>
	''' Recommended, so we can use a different database transaction for this class than the collection default
	''' </summary>
	''' <param name="pDB"></param>
	Public Sub New(pDB as FENRIZADataBase, pGlobal as cGlobal)
		' The base constructor receives the database first; the two checks below then decide what
		' this instance keeps.
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared leaves _GlobalClass Nothing, so GlobalClass keeps
		' following the shared instance.
		If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is replaced only with a database that is neither Nothing nor DataBaseShared.
		' Otherwise it keeps what it held after the base constructor ran.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		' Init runs after _GlobalClass and _DB_ are settled, so it sees the final values.
		Init()
	End Sub
	
	Public Sub New()
		' Uses the base class's default database and no private global, so GlobalClass returns
		' GlobalsShared.
		MyBase.New
		Init()
	End Sub

	''' <summary>
	''' Load a collection based on the PK_tblCourtTypeDivision index on the CourtTypeDivisionID column (PRIMARY KEY)
	''' </summary>
	<IndexInfoItemAttribute("PK_tblCourtTypeDivision", "", true, true, true, "tblCourtTypeDivision", "CourtTypeDivisionID"), DescriptionAttribute("Load a collection based on the PK_tblCourtTypeDivision index on the CourtTypeDivisionID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByCourtTypeDivisionID(ByVal pCourtTypeDivisionID as Int32) as Integer
		' Filters on the primary key column, so only one table row can match the given ID.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & MyBase.GetTableName() & " WITH (NOLOCK) WHERE CourtTypeDivisionID = @CourtTypeDivisionID"
		Dim dbCmd as DBCommand = MyBase._DB.GetCommand(strSQL)
		dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeDivisionID", pCourtTypeDivisionID))
		' Assigning to the function name sets the result to what Load reports. The command is
		' disposed afterwards, before the function returns.
		LoadByCourtTypeDivisionID = Load(dbCmd)
		dbCmd.Dispose
	End Function
	
	''' <summary>
	''' Load a collection based on the IX_tblCourtTypeDivision_CourtTypeID index on the CourtTypeID column
	''' </summary>
	<IndexInfoItemAttribute("IX_tblCourtTypeDivision_CourtTypeID", "", false, false, false, "tblCourtTypeDivision", "CourtTypeID"), DescriptionAttribute("Load a collection based on the IX_tblCourtTypeDivision_CourtTypeID index on the CourtTypeID column"), CategoryAttribute("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID as Int32) as Integer
		' Same query as the primary-key load, filtered on CourtTypeID instead. It reads the same
		' rows as the parent's CourtTypeDivisions property but leaves ParentCourtType unset.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & MyBase.GetTableName() & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
		Dim dbCmd as DBCommand = MyBase._DB.GetCommand(strSQL)
		dbCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", pCourtTypeID))
		LoadByCourtTypeID = Load(dbCmd)
		dbCmd.Dispose
	End Function
	
	''' <summary>
	''' Load a collection based on the IX_tblCourtTypeDivision_DivisionID index on the DivisionID column
	''' </summary>
	<IndexInfoItemAttribute("IX_tblCourtTypeDivision_DivisionID", "", false, false, false, "tblCourtTypeDivision", "DivisionID"), DescriptionAttribute("Load a collection based on the IX_tblCourtTypeDivision_DivisionID index on the DivisionID column"), CategoryAttribute("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByDivisionID(ByVal pDivisionID as Int32) as Integer
		' Loads the joiner rows of one division; ParentDivision is not set by this call.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & MyBase.GetTableName() & " WITH (NOLOCK) WHERE DivisionID = @DivisionID"
		Dim dbCmd as DBCommand = MyBase._DB.GetCommand(strSQL)
		dbCmd.Parameters.Add(MyBase._DB.Param("@DivisionID", pDivisionID))
		LoadByDivisionID = Load(dbCmd)
		dbCmd.Dispose
	End Function
	
	''' <summary>
	''' Load a collection based on the IX_tblCourtTypeDivision_CaseTypeID index on the CaseTypeID column
	''' </summary>
	<IndexInfoItemAttribute("IX_tblCourtTypeDivision_CaseTypeID", "", false, false, false, "tblCourtTypeDivision", "CaseTypeID"), DescriptionAttribute("Load a collection based on the IX_tblCourtTypeDivision_CaseTypeID index on the CaseTypeID column"), CategoryAttribute("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByCaseTypeID(ByVal pCaseTypeID as Int32) as Integer
		' Loads the joiner rows of one case type; ParentCaseType is not set by this call.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & MyBase.GetTableName() & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
		Dim dbCmd as DBCommand = MyBase._DB.GetCommand(strSQL)
		dbCmd.Parameters.Add(MyBase._DB.Param("@CaseTypeID", pCaseTypeID))
		LoadByCaseTypeID = Load(dbCmd)
		dbCmd.Dispose
	End Function
	
	''' <summary>
	'''Get an object in this collection based on the PK_tblCourtTypeDivision index on the CourtTypeDivisionID column (PRIMARY KEY)
	''' </summary>
	<DescriptionAttribute("Get an object in this collection based on the PK_tblCourtTypeDivision index on the CourtTypeDivisionID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedGetBy")>  _
	Public Overridable Function GetByCourtTypeDivisionID(ByVal pCourtTypeDivisionID as Int32) as cCourtTypeDivision
		' The column is named by a string, so it must match the field name exactly; a renamed
		' column is not caught when compiling.
		Return Me.GetItemByFieldValue("CourtTypeDivisionID", pCourtTypeDivisionID)
	End Function
	
	''' <summary>
	'''Get an object in this collection based on the IX_tblCourtTypeDivision_CourtTypeID index on the CourtTypeID column
	''' </summary>
	<DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeDivision_CourtTypeID index on the CourtTypeID column"), CategoryAttribute("IndexBasedGetBy")>  _
	Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID as Int32) as cCourtTypeDivision
		' If more than one loaded row shares this CourtTypeID, only a single item comes back.
		' Which one depends on GetItemByFieldValue.
		Return Me.GetItemByFieldValue("CourtTypeID", pCourtTypeID)
	End Function
	
	''' <summary>
	'''Get an object in this collection based on the IX_tblCourtTypeDivision_DivisionID index on the DivisionID column
	''' </summary>
	<DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeDivision_DivisionID index on the DivisionID column"), CategoryAttribute("IndexBasedGetBy")>  _
	Public Overridable Function GetByDivisionID(ByVal pDivisionID as Int32) as cCourtTypeDivision
		' Returns a single item for the DivisionID, even when several loaded rows share it.
		Return Me.GetItemByFieldValue("DivisionID", pDivisionID)
	End Function
	
	''' <summary>
	'''Get an object in this collection based on the IX_tblCourtTypeDivision_CaseTypeID index on the CaseTypeID column
	''' </summary>
	<DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeDivision_CaseTypeID index on the CaseTypeID column"), CategoryAttribute("IndexBasedGetBy")>  _
	Public Overridable Function GetByCaseTypeID(ByVal pCaseTypeID as Int32) as cCourtTypeDivision
		' Returns a single item for the CaseTypeID, even when several loaded rows share it.
		Return Me.GetItemByFieldValue("CaseTypeID", pCaseTypeID)
	End Function
	
	''' <summary>
	''' Plain back-reference to a case type. Nothing in this class sets it, so it holds only what a
	''' caller assigns.
	''' </summary>
	<DescriptionAttribute("Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), CategoryAttribute("ForeignKeyParent"),  _
	 ForeignKeyTable("tblCourtTypeDivision", "CaseTypeID", "tblCourtTypeDivision", "CaseTypeID", ParentLink:=true, CascadeSave:=true),  _
	 System.ComponentModel.Bindable(false),  _
	 System.ComponentModel.ListBindable(false),  _
	 System.ComponentModel.Browsable(false)> _
	Public Overridable Property ParentCaseType() As cCaseType
		Get
			Return _FKP_CaseType
		End Get
		Set
			_FKP_CaseType = Value
		End Set
	End Property
	
	''' <summary>
	''' Plain back-reference to a division, held only when a caller assigns one.
	''' </summary>
	<DescriptionAttribute("Returns a Single cDivision Item from tblDivision (Stores court division information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), CategoryAttribute("ForeignKeyParent"),  _
	 ForeignKeyTable("tblCourtTypeDivision", "DivisionID", "tblCourtTypeDivision", "DivisionID", ParentLink:=true, CascadeSave:=true),  _
	 System.ComponentModel.Bindable(false),  _
	 System.ComponentModel.ListBindable(false),  _
	 System.ComponentModel.Browsable(false)> _
	Public Overridable Property ParentDivision() As cDivision
		Get
			Return _FKP_Division
		End Get
		Set
			_FKP_Division = Value
		End Set
	End Property
	
	''' <summary>
	''' Back-reference to the owning court type, set by cBaseCourtType.CourtTypeDivisions after it
	''' loads this collection.
	''' </summary>
	<DescriptionAttribute("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), CategoryAttribute("ForeignKeyParent"),  _
	 ForeignKeyTable("tblCourtTypeDivision", "CourtTypeID", "tblCourtTypeDivision", "CourtTypeID", ParentLink:=true, CascadeSave:=true),  _
	 System.ComponentModel.Bindable(false),  _
	 System.ComponentModel.ListBindable(false),  _
	 System.ComponentModel.Browsable(false)> _
	Public Overridable Property ParentCourtType() As cCourtType
		Get
			Return _FKP_CourtType
		End Get
		Set
			_FKP_CourtType = Value
		End Set
	End Property
	
	
	''' <summary>
	''' Clean up objects
	''' </summary>
	''' <param name="disposing"></param>
	Protected Overloads Overrides Sub Dispose(ByVal disposing as Boolean)
		' The base class is disposed first. Then the three parent references and the global
		' pointer are dropped, after which GlobalClass returns GlobalsShared.
		MyBase.Dispose(disposing)
		_FKP_CaseType = Nothing
		_FKP_Division = Nothing
		_FKP_CourtType = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
