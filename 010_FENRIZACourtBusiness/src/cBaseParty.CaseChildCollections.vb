' Adds lazily loaded collections to the party class, each holding rows from another table whose
' foreign key column points back at this party. Each read-only property follows the same path. On
' first read it builds a collection typed for the child table. If ID is positive, it runs a
' parameterized SELECT filtered on the referencing column with PartyID, then links the collection
' back to this party and hands it to InitChildClass. The result is cached in a field owned by that
' property, so later reads return the same instance without querying, and a failed load leaves the
' field Nothing so the next read tries again.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


Partial Public MustInherit Class cBaseParty
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Foreign Key Tables"


	'''<summary>Child CaseFees by dbo.tblCaseFee.CheckPayeePartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseFee", "CheckPayeePartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of CheckPayeePartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseFeesByCheckPayeePartyID() As cCaseFees
		Get
			' The cached field doubles as the loaded flag. While it is Nothing the collection has
			' not been built; once it is set, every later read skips straight to the Return below
			' without touching the database.
			If _FKT_CaseFeesByCheckPayeePartyID Is Nothing Then
				' The collection is created before the ID test, so a party whose ID is zero or
				' negative still gets a non-Nothing collection; Load is simply never called on it.
				_FKT_CaseFeesByCheckPayeePartyID = New cCaseFees(_DB_, _GlobalClass)
				' Only a positive ID triggers the query. The guard tests ID, while the value bound
				' to the parameter below is PartyID.
				If ID > 0 Then
					' The column list and table name come from the child collection itself, so the
					' SELECT follows whatever fields that collection maps; only the filter column
					' is fixed here. WITH (NOLOCK) is a SQL Server table hint that reads without
					' taking shared locks.
					Dim strSQL As String = "SELECT " & _FKT_CaseFeesByCheckPayeePartyID.GetCSVListofDBFields & " FROM " & _FKT_CaseFeesByCheckPayeePartyID.GetTableName & " WITH (NOLOCK) WHERE CheckPayeePartyID = @CheckPayeePartyID"
					' The command is disposed whether or not Load throws.
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					' The key is bound as a parameter, not concatenated into the SQL text.
					' Example: with PartyID 42 the query returns the fee rows whose
					' CheckPayeePartyID is 42.
					cmd.Parameters.Add(_DB.Param("@CheckPayeePartyID", PartyID))
					' If Load throws, the field is reset, so a later read queries again.
					Try
						' Load gets the command and fills the collection from it. Since the
						' command is disposed in Finally right after, anything Load reads from it
						' has to be consumed before Load returns.
						_FKT_CaseFeesByCheckPayeePartyID.Load(cmd)
					Catch
						_FKT_CaseFeesByCheckPayeePartyID = Nothing
						' A bare Throw rethrows the original exception with its stack trace, and
						' Finally still disposes the command on the way out. The parent links and
						' InitChildClass below are never reached for a failed load.
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				' The parent links are set on both paths, loaded or not, and only after Load, so
				' the rows are already filled when the collection learns its parent.
				_FKT_CaseFeesByCheckPayeePartyID.ParentItem = Me
				' This collection is tied back through ParentPartyFromCheckPayeePartyID rather
				' than ParentParty, matching the CheckPayeePartyID column it was filtered on.
				_FKT_CaseFeesByCheckPayeePartyID.ParentPartyFromCheckPayeePartyID = Me

				' InitChildClass runs last, so it always receives a collection whose parent links
				' are already in place.
				InitChildClass(_FKT_CaseFeesByCheckPayeePartyID)
			End If
			' Repeated reads return this same object, so changes made to it stay visible through
			' later reads of the property.
			Return _FKT_CaseFeesByCheckPayeePartyID
		End Get
	End Property

	'''<summary>Child CaseForeclosures by dbo.tblCaseForeclosure.PublisherPartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseForeclosure", "PublisherPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PublisherPartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseForeclosures() As cCaseForeclosures
		Get
			' Same lazy pattern as the fee collection, with its own cache field, keyed on the
			' PublisherPartyID column of tblCaseForeclosure.
			If _FKT_CaseForeclosures Is Nothing Then
				_FKT_CaseForeclosures = New cCaseForeclosures(_DB_, _GlobalClass)
				If ID > 0 Then
					' The filter is on PublisherPartyID, so the rows returned are foreclosures
					' that name this party in that column. Example: PartyID 42 loads the
					' foreclosures whose PublisherPartyID is 42.
					Dim strSQL As String = "SELECT " & _FKT_CaseForeclosures.GetCSVListofDBFields & " FROM " & _FKT_CaseForeclosures.GetTableName & " WITH (NOLOCK) WHERE PublisherPartyID = @PublisherPartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PublisherPartyID", PartyID))
					Try
						_FKT_CaseForeclosures.Load(cmd)
					Catch
						' Clearing the field before rethrowing keeps a partly filled collection
						' from being cached and returned by later reads.
						_FKT_CaseForeclosures = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseForeclosures.ParentItem = Me
				' The general ParentParty setter is used here. Where one child table has several
				' collections on this class, role-specific setters are used instead.
				_FKT_CaseForeclosures.ParentParty = Me

				InitChildClass(_FKT_CaseForeclosures)
			End If
			Return _FKT_CaseForeclosures
		End Get
	End Property

	'''<summary>Child CaseListPartyTrackers by dbo.tblCaseListPartyTracker.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseListPartyTracker", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseListPartyTrackers() As cCaseListPartyTrackers
		Get
			If _FKT_CaseListPartyTrackers Is Nothing Then
				_FKT_CaseListPartyTrackers = New cCaseListPartyTrackers(_DB_, _GlobalClass)
				If ID > 0 Then
					' The child column is also named PartyID, so the WHERE clause, the parameter
					' name and the bound value all use the parent key's name.
					Dim strSQL As String = "SELECT " & _FKT_CaseListPartyTrackers.GetCSVListofDBFields & " FROM " & _FKT_CaseListPartyTrackers.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					' Example: PartyID 7 loads the tracker rows with PartyID 7. With ID at 0, no
					' query runs and the collection has no database rows loaded.
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_CaseListPartyTrackers.Load(cmd)
					Catch
						_FKT_CaseListPartyTrackers = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				' ParentItem and ParentParty are both set to this party, so the collection is
				' reachable from its parent through both links.
				_FKT_CaseListPartyTrackers.ParentItem = Me
				_FKT_CaseListPartyTrackers.ParentParty = Me

				InitChildClass(_FKT_CaseListPartyTrackers)
			End If
			Return _FKT_CaseListPartyTrackers
		End Get
	End Property

	'''<summary>Child CaseNoteParties by dbo.tblCaseNoteParty.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseNoteParty", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseNoteParties() As cCaseNoteParties
		Get
			' This field is separate from every other cache field in this class, so loading notes
			' here never loads or refreshes any other child collection.
			If _FKT_CaseNoteParties Is Nothing Then
				_FKT_CaseNoteParties = New cCaseNoteParties(_DB_, _GlobalClass)
				If ID > 0 Then
					' Same filter shape as the tracker query: the child's PartyID must equal this
					' party's PartyID.
					Dim strSQL As String = "SELECT " & _FKT_CaseNoteParties.GetCSVListofDBFields & " FROM " & _FKT_CaseNoteParties.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_CaseNoteParties.Load(cmd)
					Catch
						_FKT_CaseNoteParties = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseNoteParties.ParentItem = Me
				_FKT_CaseNoteParties.ParentParty = Me

				InitChildClass(_FKT_CaseNoteParties)
			End If
			Return _FKT_CaseNoteParties
		End Get
	End Property

	'''<summary>Child CaseParties by dbo.tblCaseParty.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseParty", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseParties() As cCaseParties
		Get
			If _FKT_CaseParties Is Nothing Then
				_FKT_CaseParties = New cCaseParties(_DB_, _GlobalClass)
				If ID > 0 Then
					' The case-party rows are selected by the child's PartyID column. A party
					' listed on several cases yields one row per matching tblCaseParty row.
					Dim strSQL As String = "SELECT " & _FKT_CaseParties.GetCSVListofDBFields & " FROM " & _FKT_CaseParties.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_CaseParties.Load(cmd)
					Catch
						_FKT_CaseParties = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseParties.ParentItem = Me
				' The back link is set even when no query ran, so items the caller adds to a
				' collection for a new party still have a parent.
				_FKT_CaseParties.ParentParty = Me

				InitChildClass(_FKT_CaseParties)
			End If
			Return _FKT_CaseParties
		End Get
	End Property

	'''<summary>Child CaseProcessActionsByArrestPartyAgencyID by dbo.tblCaseProcessAction.ArrestPartyAgencyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProcessAction", "ArrestPartyAgencyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of ArrestPartyAgencyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseProcessActionsByArrestPartyAgencyID() As cCaseProcessActions
		Get
			' Four properties in this class return cCaseProcessActions, each with its own cache
			' field. The arrest-agency, judge, execute-agency and issued-to views load and cache
			' independently and never share an instance.
			If _FKT_CaseProcessActionsByArrestPartyAgencyID Is Nothing Then
				_FKT_CaseProcessActionsByArrestPartyAgencyID = New cCaseProcessActions(_DB_, _GlobalClass)
				If ID > 0 Then
					Dim strSQL As String = "SELECT " & _FKT_CaseProcessActionsByArrestPartyAgencyID.GetCSVListofDBFields & " FROM " & _FKT_CaseProcessActionsByArrestPartyAgencyID.GetTableName & " WITH (NOLOCK) WHERE ArrestPartyAgencyID = @ArrestPartyAgencyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					' The parameter is named after the child column but carries this party's
					' PartyID. With PartyID 42, only actions whose ArrestPartyAgencyID is 42 load.
					cmd.Parameters.Add(_DB.Param("@ArrestPartyAgencyID", PartyID))
					Try
						_FKT_CaseProcessActionsByArrestPartyAgencyID.Load(cmd)
					Catch
						_FKT_CaseProcessActionsByArrestPartyAgencyID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseProcessActionsByArrestPartyAgencyID.ParentItem = Me
				' The role-specific setter ParentPartyFromArrestPartyAgencyID records which column
				' linked these actions to the party, since the same collection type is filled
				' through three other columns too.
				_FKT_CaseProcessActionsByArrestPartyAgencyID.ParentPartyFromArrestPartyAgencyID = Me

				InitChildClass(_FKT_CaseProcessActionsByArrestPartyAgencyID)
			End If
			Return _FKT_CaseProcessActionsByArrestPartyAgencyID
		End Get
	End Property

	'''<summary>Child CaseProcessActionsByPartyJudgeID by dbo.tblCaseProcessAction.PartyJudgeID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProcessAction", "PartyJudgeID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyJudgeID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseProcessActionsByPartyJudgeID() As cCaseProcessActions
		Get
			If _FKT_CaseProcessActionsByPartyJudgeID Is Nothing Then
				_FKT_CaseProcessActionsByPartyJudgeID = New cCaseProcessActions(_DB_, _GlobalClass)
				If ID > 0 Then
					' An action whose PartyJudgeID and ArrestPartyAgencyID both equal this party's
					' key appears in both collections, each loaded by its own query.
					Dim strSQL As String = "SELECT " & _FKT_CaseProcessActionsByPartyJudgeID.GetCSVListofDBFields & " FROM " & _FKT_CaseProcessActionsByPartyJudgeID.GetTableName & " WITH (NOLOCK) WHERE PartyJudgeID = @PartyJudgeID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyJudgeID", PartyID))
					Try
						_FKT_CaseProcessActionsByPartyJudgeID.Load(cmd)
					Catch
						_FKT_CaseProcessActionsByPartyJudgeID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseProcessActionsByPartyJudgeID.ParentItem = Me
				' The judge role is recorded through ParentPartyFromPartyJudgeID, keeping this
				' collection distinct from the other three process-action views.
				_FKT_CaseProcessActionsByPartyJudgeID.ParentPartyFromPartyJudgeID = Me

				InitChildClass(_FKT_CaseProcessActionsByPartyJudgeID)
			End If
			Return _FKT_CaseProcessActionsByPartyJudgeID
		End Get
	End Property

	'''<summary>Child CaseProcessActionsByExecuteAgencyPartyID by dbo.tblCaseProcessAction.ExecuteAgencyPartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProcessAction", "ExecuteAgencyPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of ExecuteAgencyPartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseProcessActionsByExecuteAgencyPartyID() As cCaseProcessActions
		Get
			If _FKT_CaseProcessActionsByExecuteAgencyPartyID Is Nothing Then
				_FKT_CaseProcessActionsByExecuteAgencyPartyID = New cCaseProcessActions(_DB_, _GlobalClass)
				If ID > 0 Then
					' The filter column here is ExecuteAgencyPartyID. Apart from that and the
					' parent setter, the steps match the other process-action getters.
					Dim strSQL As String = "SELECT " & _FKT_CaseProcessActionsByExecuteAgencyPartyID.GetCSVListofDBFields & " FROM " & _FKT_CaseProcessActionsByExecuteAgencyPartyID.GetTableName & " WITH (NOLOCK) WHERE ExecuteAgencyPartyID = @ExecuteAgencyPartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@ExecuteAgencyPartyID", PartyID))
					Try
						_FKT_CaseProcessActionsByExecuteAgencyPartyID.Load(cmd)
					Catch
						_FKT_CaseProcessActionsByExecuteAgencyPartyID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseProcessActionsByExecuteAgencyPartyID.ParentItem = Me
				' ParentPartyFromExecuteAgencyPartyID ties these actions back through the
				' execute-agency column they were selected by.
				_FKT_CaseProcessActionsByExecuteAgencyPartyID.ParentPartyFromExecuteAgencyPartyID = Me

				InitChildClass(_FKT_CaseProcessActionsByExecuteAgencyPartyID)
			End If
			Return _FKT_CaseProcessActionsByExecuteAgencyPartyID
		End Get
	End Property

	'''<summary>Child CaseProcessActionsByIssuedToPartyID by dbo.tblCaseProcessAction.IssuedToPartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProcessAction", "IssuedToPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of IssuedToPartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseProcessActionsByIssuedToPartyID() As cCaseProcessActions
		Get
			If _FKT_CaseProcessActionsByIssuedToPartyID Is Nothing Then
				_FKT_CaseProcessActionsByIssuedToPartyID = New cCaseProcessActions(_DB_, _GlobalClass)
				If ID > 0 Then
					' The fourth process-action query filters on IssuedToPartyID. Example: with
					' PartyID 42 it returns the actions whose IssuedToPartyID is 42.
					Dim strSQL As String = "SELECT " & _FKT_CaseProcessActionsByIssuedToPartyID.GetCSVListofDBFields & " FROM " & _FKT_CaseProcessActionsByIssuedToPartyID.GetTableName & " WITH (NOLOCK) WHERE IssuedToPartyID = @IssuedToPartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@IssuedToPartyID", PartyID))
					Try
						_FKT_CaseProcessActionsByIssuedToPartyID.Load(cmd)
					Catch
						_FKT_CaseProcessActionsByIssuedToPartyID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseProcessActionsByIssuedToPartyID.ParentItem = Me
				' The issued-to role gets its own parent setter, matching the IssuedToPartyID
				' filter above.
				_FKT_CaseProcessActionsByIssuedToPartyID.ParentPartyFromIssuedToPartyID = Me

				InitChildClass(_FKT_CaseProcessActionsByIssuedToPartyID)
			End If
			Return _FKT_CaseProcessActionsByIssuedToPartyID
		End Get
	End Property

	'''<summary>Child CasePublications by dbo.tblCasePublication.PublisherPartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePublication", "PublisherPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PublisherPartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CasePublications() As cCasePublications
		Get
			If _FKT_CasePublications Is Nothing Then
				_FKT_CasePublications = New cCasePublications(_DB_, _GlobalClass)
				If ID > 0 Then
					' Like the foreclosure query, this one filters on PublisherPartyID, but
					' against tblCasePublication, through the collection's own table name and
					' field list.
					Dim strSQL As String = "SELECT " & _FKT_CasePublications.GetCSVListofDBFields & " FROM " & _FKT_CasePublications.GetTableName & " WITH (NOLOCK) WHERE PublisherPartyID = @PublisherPartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PublisherPartyID", PartyID))
					Try
						_FKT_CasePublications.Load(cmd)
					Catch
						_FKT_CasePublications = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CasePublications.ParentItem = Me
				' The general ParentParty setter is used, as for foreclosures, because this class
				' exposes only one publication collection.
				_FKT_CasePublications.ParentParty = Me

				InitChildClass(_FKT_CasePublications)
			End If
			Return _FKT_CasePublications
		End Get
	End Property

	'''<summary>Child CaseRedemptions by dbo.tblCaseRedemption.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRedemption", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseRedemptions() As cCaseRedemptions
		Get
			' Redemptions are cached in their own field. Once built, the collection is not
			' reloaded on later reads, even if rows in the table change.
			If _FKT_CaseRedemptions Is Nothing Then
				_FKT_CaseRedemptions = New cCaseRedemptions(_DB_, _GlobalClass)
				If ID > 0 Then
					Dim strSQL As String = "SELECT " & _FKT_CaseRedemptions.GetCSVListofDBFields & " FROM " & _FKT_CaseRedemptions.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					' Example: PartyID 15 loads the redemption rows with PartyID 15.
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_CaseRedemptions.Load(cmd)
					Catch
						_FKT_CaseRedemptions = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseRedemptions.ParentItem = Me
				_FKT_CaseRedemptions.ParentParty = Me

				InitChildClass(_FKT_CaseRedemptions)
			End If
			Return _FKT_CaseRedemptions
		End Get
	End Property

	'''<summary>Child CaseTasks by dbo.tblCaseTask.AssignedToPartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseTask", "AssignedToPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of AssignedToPartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseTasks() As cCaseTasks
		Get
			If _FKT_CaseTasks Is Nothing Then
				_FKT_CaseTasks = New cCaseTasks(_DB_, _GlobalClass)
				If ID > 0 Then
					' Tasks are matched by AssignedToPartyID, so this collection holds the tasks
					' assigned to this party, selected by that column.
					Dim strSQL As String = "SELECT " & _FKT_CaseTasks.GetCSVListofDBFields & " FROM " & _FKT_CaseTasks.GetTableName & " WITH (NOLOCK) WHERE AssignedToPartyID = @AssignedToPartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@AssignedToPartyID", PartyID))
					Try
						_FKT_CaseTasks.Load(cmd)
					Catch
						_FKT_CaseTasks = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CaseTasks.ParentItem = Me
				' The general ParentParty setter links the tasks back, since this is the only task
				' collection exposed here.
				_FKT_CaseTasks.ParentParty = Me

				InitChildClass(_FKT_CaseTasks)
			End If
			Return _FKT_CaseTasks
		End Get
	End Property

	'''<summary>Child CourtsByChiefJudgeID by dbo.tblCourt.ChiefJudgeID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCourt", "ChiefJudgeID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of ChiefJudgeID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CourtsByChiefJudgeID() As cCourts
		Get
			' Two properties return cCourts, one per judge and clerk column, each cached in its
			' own field so the two lists load separately.
			If _FKT_CourtsByChiefJudgeID Is Nothing Then
				_FKT_CourtsByChiefJudgeID = New cCourts(_DB_, _GlobalClass)
				If ID > 0 Then
					' Only ChiefJudgeID is tested, so courts where this party appears only as
					' clerk are left to the clerk collection.
					Dim strSQL As String = "SELECT " & _FKT_CourtsByChiefJudgeID.GetCSVListofDBFields & " FROM " & _FKT_CourtsByChiefJudgeID.GetTableName & " WITH (NOLOCK) WHERE ChiefJudgeID = @ChiefJudgeID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@ChiefJudgeID", PartyID))
					Try
						_FKT_CourtsByChiefJudgeID.Load(cmd)
					Catch
						_FKT_CourtsByChiefJudgeID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CourtsByChiefJudgeID.ParentItem = Me
				' ParentPartyFromChiefJudgeID records that these courts were reached through the
				' chief-judge column.
				_FKT_CourtsByChiefJudgeID.ParentPartyFromChiefJudgeID = Me

				InitChildClass(_FKT_CourtsByChiefJudgeID)
			End If
			Return _FKT_CourtsByChiefJudgeID
		End Get
	End Property

	'''<summary>Child CourtsByClerkID by dbo.tblCourt.ClerkID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCourt", "ClerkID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of ClerkID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CourtsByClerkID() As cCourts
		Get
			If _FKT_CourtsByClerkID Is Nothing Then
				_FKT_CourtsByClerkID = New cCourts(_DB_, _GlobalClass)
				If ID > 0 Then
					' Same courts table, filtered on ClerkID instead. A court naming this party in
					' both columns appears in both collections.
					Dim strSQL As String = "SELECT " & _FKT_CourtsByClerkID.GetCSVListofDBFields & " FROM " & _FKT_CourtsByClerkID.GetTableName & " WITH (NOLOCK) WHERE ClerkID = @ClerkID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@ClerkID", PartyID))
					Try
						_FKT_CourtsByClerkID.Load(cmd)
					Catch
						_FKT_CourtsByClerkID = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_CourtsByClerkID.ParentItem = Me
				' The clerk role gets its own setter, ParentPartyFromClerkID, matching the filter
				' above.
				_FKT_CourtsByClerkID.ParentPartyFromClerkID = Me

				InitChildClass(_FKT_CourtsByClerkID)
			End If
			Return _FKT_CourtsByClerkID
		End Get
	End Property

	'''<summary>Child DocumentTemplatePartys by dbo.tblDocumentTemplateParty.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDocumentTemplateParty", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property DocumentTemplatePartys() As cDocumentTemplatePartys
		Get
			If _FKT_DocumentTemplatePartys Is Nothing Then
				_FKT_DocumentTemplatePartys = New cDocumentTemplatePartys(_DB_, _GlobalClass)
				If ID > 0 Then
					' Template links are selected by the child's PartyID column, with columns and
					' table name supplied by the collection.
					Dim strSQL As String = "SELECT " & _FKT_DocumentTemplatePartys.GetCSVListofDBFields & " FROM " & _FKT_DocumentTemplatePartys.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_DocumentTemplatePartys.Load(cmd)
					Catch
						_FKT_DocumentTemplatePartys = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_DocumentTemplatePartys.ParentItem = Me
				' As with the other single-role collections, ParentParty is the back link.
				_FKT_DocumentTemplatePartys.ParentParty = Me

				InitChildClass(_FKT_DocumentTemplatePartys)
			End If
			Return _FKT_DocumentTemplatePartys
		End Get
	End Property

	'''<summary>Child Efiles by dbo.tblEfile.FilingPartyId to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblEfile", "FilingPartyId", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of FilingPartyId ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property Efiles() As cEfiles
		Get
			If _FKT_Efiles Is Nothing Then
				_FKT_Efiles = New cEfiles(_DB_, _GlobalClass)
				If ID > 0 Then
					' The child column is spelled FilingPartyId, and the parameter name copies
					' that spelling. The value bound is still this party's PartyID.
					Dim strSQL As String = "SELECT " & _FKT_Efiles.GetCSVListofDBFields & " FROM " & _FKT_Efiles.GetTableName & " WITH (NOLOCK) WHERE FilingPartyId = @FilingPartyId"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@FilingPartyId", PartyID))
					Try
						_FKT_Efiles.Load(cmd)
					Catch
						_FKT_Efiles = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_Efiles.ParentItem = Me
				' Efiles link back through ParentParty, the only e-file collection in this class.
				_FKT_Efiles.ParentParty = Me

				InitChildClass(_FKT_Efiles)
			End If
			Return _FKT_Efiles
		End Get
	End Property

	'''<summary>Child PartyAddresses by dbo.tblPartyAddress.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPartyAddress", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property PartyAddresses() As cPartyAddresses
		Get
			' Addresses follow the same lazy path. A party whose ID is not positive gets an
			' address collection with no rows loaded.
			If _FKT_PartyAddresses Is Nothing Then
				_FKT_PartyAddresses = New cPartyAddresses(_DB_, _GlobalClass)
				If ID > 0 Then
					Dim strSQL As String = "SELECT " & _FKT_PartyAddresses.GetCSVListofDBFields & " FROM " & _FKT_PartyAddresses.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						' If this Load throws, the field is cleared in Catch and the next read of
						' PartyAddresses runs the query again.
						_FKT_PartyAddresses.Load(cmd)
					Catch
						_FKT_PartyAddresses = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_PartyAddresses.ParentItem = Me
				_FKT_PartyAddresses.ParentParty = Me

				InitChildClass(_FKT_PartyAddresses)
			End If
			Return _FKT_PartyAddresses
		End Get
	End Property

	'''<summary>Child PartyAttributes by dbo.tblPartyAttribute.PartyID to dbo.tblParty.PartyID</summary>
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPartyAttribute", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
	<Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
	<Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property PartyAttributes() As cPartyAttributes
		Get
			If _FKT_PartyAttributes Is Nothing Then
				_FKT_PartyAttributes = New cPartyAttributes(_DB_, _GlobalClass)
				If ID > 0 Then
					' Attributes are filtered on the child's PartyID column. Example: PartyID 42
					' loads the attribute rows with PartyID 42.
					Dim strSQL As String = "SELECT " & _FKT_PartyAttributes.GetCSVListofDBFields & " FROM " & _FKT_PartyAttributes.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
					Dim cmd As DbCommand = _DB.GetCommand(strSQL)
					cmd.Parameters.Add(_DB.Param("@PartyID", PartyID))
					Try
						_FKT_PartyAttributes.Load(cmd)
					Catch
						_FKT_PartyAttributes = Nothing
						Throw
					Finally
						cmd.Dispose()
					End Try
				End If
				_FKT_PartyAttributes.ParentItem = Me
				' The back links are set before InitChildClass, in the same order as every getter
				' above.
				_FKT_PartyAttributes.ParentParty = Me

				InitChildClass(_FKT_PartyAttributes)
			End If
			' Later reads return this cached attribute collection without a second query.
			Return _FKT_PartyAttributes
		End Get
	End Property


#End Region


End Class
