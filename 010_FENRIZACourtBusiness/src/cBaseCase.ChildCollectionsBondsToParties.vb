Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' This is the case class
''' </summary>
Partial Public MustInherit Class cBaseCase
    Inherits FENRIZABaseClassItem

    '' <summary> Contains Foreign Property Collections from dbo.tblCaseBond </summary>
    ''<remarks> Stores Bond Information for the Defendant within this case. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseCharge </summary>
    ''<remarks> Stores charge information related directly to this case.  Items will be stored by instance of the charge so that Amended cases (and eventually cross-case charge mapping) can be supported.  Auto generated from case events (and maybe forms in the future). </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseCompliance </summary>
    ''<remarks> Stores all compliance checklist information for each case. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseCure </summary>
    ''<remarks> Once the defendent is able to make payment to satisfy order of immediate custody, amount is recorded here. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseDocket </summary>
    ''<remarks> Stores all docket items related to each case.  </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseEmail </summary>
    ''<remarks> used to track text and mail notifications for compliance items in each case.  Emails can be related to compliances or events. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseEmailDocument </summary>
    ''<remarks> This stores the actual document (same document for all users) that goes with the email. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseEvent </summary>
    ''<remarks> Stores timed events for the case timeline (June 2014)  </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseEvidence </summary>
    ''<remarks> Stores images with evidence (can be linked to events or motions (same document for all users) that goes with the email. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseFee </summary>
    ''<remarks> Stores all billing items related to each case.  Was the pending bill from Access CT DB in the past. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseFileTrail </summary>
    ''<remarks> Each item here represents an entry to the eFileS file folder.  Track itemname, files in zipfile, and itemextension </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseForeclosure </summary>
    ''<remarks> Stores foreclosure information for each case. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseHoldingAccount </summary>
    ''<remarks> Stores Interest Bearing account information for each case. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseLien </summary>
    ''<remarks> Stores lien information for each case. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseListPartyTracker </summary>
    ''<remarks> used to track related fields from COMMON tables at the case level.  Stores Notes, Modified Date, and Modified by.  These can eventually be synced back to common table source of truth. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseMarriage </summary>
    ''<remarks> Case Marriage Information for MS. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseMotion </summary>
    ''<remarks> Stores motions on a case </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseNote </summary>
    ''<remarks> Stores basic notes attached to the case.  Same note is visible to all staff. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseNotification </summary>
    ''<remarks> Case Notifications - used in VS Client to show critical notification in the Manage Case lists. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseParcel </summary>
    ''<remarks> Stores parcels attached to the case.  this is primarily used for liens. </remarks>
    '' <summary> Contains Foreign Property Collections from dbo.tblCaseParty </summary>
    ''<remarks> stores the parties attached to a case with their case-specific details. </remarks>


    ''' <summary>
    ''' Bonds for this case, read from tblCaseBond where CaseID matches. The attribute pairs the
    ''' child table and column with the parent table and column. The getter is Overridable, so a
    ''' derived case class can replace how the set is built or loaded.
    ''' </summary>
    <ForeignKeyTable("tblCaseBond", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseBonds() As cCaseBonds
        Get
            ' The collection object is built only on the first read and then kept in the
            ' field. Every later read hands back this same instance, so a reference a caller
            ' already holds still points at the live set.
            If _FKT_CaseBonds Is Nothing Then _FKT_CaseBonds = New cCaseBonds(_DB_, _GlobalClass) 'create it
            ' This check runs on every read, not just the first. While ID is above zero, each
            ' access to the property runs the query again. When ID is zero or negative, no
            ' query runs and the collection is returned as it stands.
            If Me.ID > 0 Then 'load it
                ' The column list and table name come from the collection itself, so the
                ' SELECT follows whatever fields that class maps. Only CaseID is filtered on.
                ' WITH (NOLOCK) is a SQL Server table hint: the read takes no shared locks and
                ' does not wait on writers, and it can return rows from transactions that are
                ' not yet committed.
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseBonds.GetCSVListofDBFields, " FROM ", _FKT_CaseBonds.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                ' The case identifier is bound as the @CaseID parameter rather than joined
                ' into the SQL text. The parameter name must match the placeholder in the
                ' WHERE clause above.
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseBonds.Load(DBCmd)
                Catch
                    _FKT_CaseBonds = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            ' Both parent links point at this same object, because a case is both the generic
            ' parent item and the owning case. They are reassigned on every read, after any
            ' load.
            _FKT_CaseBonds.ParentItem = Me
            _FKT_CaseBonds.ParentCase = Me
            ' Runs on every read, after both parent links are set, so anything it does can
            ' already see ParentItem and ParentCase.
            InitChildClass(_FKT_CaseBonds)
            ' Always the cached instance; callers get the same object on every call.
            Return _FKT_CaseBonds
        End Get
    End Property

    ''' <summary>
    ''' Charges for this case from tblCaseCharge by CaseID. This follows the same steps as
    ''' CaseBonds: the object is created once, the query runs again on each read while ID is
    ''' above zero, and the parent links are set and InitChildClass is called every time.
    ''' </summary>
    <ForeignKeyTable("tblCaseCharge", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseCharges() As cCaseCharges
        Get
            If _FKT_CaseCharges Is Nothing Then _FKT_CaseCharges = New cCaseCharges(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseCharges.GetCSVListofDBFields, " FROM ", _FKT_CaseCharges.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseCharges.Load(DBCmd)
                Catch
                    _FKT_CaseCharges = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseCharges.ParentItem = Me
            _FKT_CaseCharges.ParentCase = Me
            InitChildClass(_FKT_CaseCharges)
            Return _FKT_CaseCharges
        End Get
    End Property

    ''' <summary>
    ''' Compliance items from tblCaseCompliance by CaseID. As with the other child sets, each
    ''' read with a positive ID queries the database again, then returns the one cached
    ''' collection.
    ''' </summary>
    <ForeignKeyTable("tblCaseCompliance", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseCompliances() As cCaseCompliances
        Get
            If _FKT_CaseCompliances Is Nothing Then _FKT_CaseCompliances = New cCaseCompliances(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseCompliances.GetCSVListofDBFields, " FROM ", _FKT_CaseCompliances.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseCompliances.Load(DBCmd)
                Catch
                    _FKT_CaseCompliances = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseCompliances.ParentItem = Me
            _FKT_CaseCompliances.ParentCase = Me
            InitChildClass(_FKT_CaseCompliances)
            Return _FKT_CaseCompliances
        End Get
    End Property

    ''' <summary>
    ''' Cure records from tblCaseCure by CaseID. The collection is built once and reloaded on
    ''' every access while ID is above zero. With no positive ID, no query is made.
    ''' </summary>
    <ForeignKeyTable("tblCaseCure", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseCures() As cCaseCures
        Get
            If _FKT_CaseCures Is Nothing Then _FKT_CaseCures = New cCaseCures(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseCures.GetCSVListofDBFields, " FROM ", _FKT_CaseCures.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseCures.Load(DBCmd)
                Catch
                    _FKT_CaseCures = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseCures.ParentItem = Me
            _FKT_CaseCures.ParentCase = Me
            InitChildClass(_FKT_CaseCures)
            Return _FKT_CaseCures
        End Get
    End Property

    ''' <summary>
    ''' Docket items from tblCaseDocket by CaseID. Repeated reads in a loop each run this query,
    ''' so callers that read the property many times may want to hold the returned collection
    ''' instead.
    ''' </summary>
    <ForeignKeyTable("tblCaseDocket", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseDockets() As cCaseDockets
        Get
            If _FKT_CaseDockets Is Nothing Then _FKT_CaseDockets = New cCaseDockets(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseDockets.GetCSVListofDBFields, " FROM ", _FKT_CaseDockets.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseDockets.Load(DBCmd)
                Catch
                    _FKT_CaseDockets = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseDockets.ParentItem = Me
            _FKT_CaseDockets.ParentCase = Me
            InitChildClass(_FKT_CaseDockets)
            Return _FKT_CaseDockets
        End Get
    End Property

    ''' <summary>
    ''' Email records from tblCaseEmail by CaseID. Loading, parent linking and InitChildClass
    ''' happen in the same order as in CaseBonds, on every read.
    ''' </summary>
    <ForeignKeyTable("tblCaseEmail", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEmails() As cCaseEmails
        Get
            If _FKT_CaseEmails Is Nothing Then _FKT_CaseEmails = New cCaseEmails(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseEmails.GetCSVListofDBFields, " FROM ", _FKT_CaseEmails.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseEmails.Load(DBCmd)
                Catch
                    _FKT_CaseEmails = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseEmails.ParentItem = Me
            _FKT_CaseEmails.ParentCase = Me
            InitChildClass(_FKT_CaseEmails)
            Return _FKT_CaseEmails
        End Get
    End Property

    ''' <summary>
    ''' Email documents from tblCaseEmailDocument, filtered by CaseID like the other sets. The
    ''' column list and table name come from cCaseEmailDocuments itself.
    ''' </summary>
    <ForeignKeyTable("tblCaseEmailDocument", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEmailDocuments() As cCaseEmailDocuments
        Get
            If _FKT_CaseEmailDocuments Is Nothing Then _FKT_CaseEmailDocuments = New cCaseEmailDocuments(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseEmailDocuments.GetCSVListofDBFields, " FROM ", _FKT_CaseEmailDocuments.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseEmailDocuments.Load(DBCmd)
                Catch
                    _FKT_CaseEmailDocuments = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseEmailDocuments.ParentItem = Me
            _FKT_CaseEmailDocuments.ParentCase = Me
            InitChildClass(_FKT_CaseEmailDocuments)
            Return _FKT_CaseEmailDocuments
        End Get
    End Property

    ''' <summary>
    ''' Events from tblCaseEvent by CaseID. The single cached instance is returned after a fresh
    ''' query whenever ID is above zero.
    ''' </summary>
    <ForeignKeyTable("tblCaseEvent", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEvents() As cCaseEvents
        Get
            If _FKT_CaseEvents Is Nothing Then _FKT_CaseEvents = New cCaseEvents(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseEvents.GetCSVListofDBFields, " FROM ", _FKT_CaseEvents.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseEvents.Load(DBCmd)
                Catch
                    _FKT_CaseEvents = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseEvents.ParentItem = Me
            _FKT_CaseEvents.ParentCase = Me
            InitChildClass(_FKT_CaseEvents)
            Return _FKT_CaseEvents
        End Get
    End Property

    ''' <summary>
    ''' Evidence rows from tblCaseEvidence by CaseID. They are read with the NOLOCK hint, so
    ''' uncommitted rows can show up here as in the other sets.
    ''' </summary>
    <ForeignKeyTable("tblCaseEvidence", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseEvidences() As cCaseEvidences
        Get
            If _FKT_CaseEvidences Is Nothing Then _FKT_CaseEvidences = New cCaseEvidences(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseEvidences.GetCSVListofDBFields, " FROM ", _FKT_CaseEvidences.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseEvidences.Load(DBCmd)
                Catch
                    _FKT_CaseEvidences = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseEvidences.ParentItem = Me
            _FKT_CaseEvidences.ParentCase = Me
            InitChildClass(_FKT_CaseEvidences)
            Return _FKT_CaseEvidences
        End Get
    End Property

    ''' <summary>
    ''' Fee items from tblCaseFee by CaseID. The object is created on first access and reloaded
    ''' on each later access while ID is positive.
    ''' </summary>
    <ForeignKeyTable("tblCaseFee", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseFees() As cCaseFees
        Get
            If _FKT_CaseFees Is Nothing Then _FKT_CaseFees = New cCaseFees(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseFees.GetCSVListofDBFields, " FROM ", _FKT_CaseFees.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseFees.Load(DBCmd)
                Catch
                    _FKT_CaseFees = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseFees.ParentItem = Me
            _FKT_CaseFees.ParentCase = Me
            InitChildClass(_FKT_CaseFees)
            Return _FKT_CaseFees
        End Get
    End Property

    ''' <summary>
    ''' File trail entries from tblCaseFileTrail by CaseID. Parent links are reset to this case
    ''' after every load, before InitChildClass runs.
    ''' </summary>
    <ForeignKeyTable("tblCaseFileTrail", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseFileTrails() As cCaseFileTrails
        Get
            If _FKT_CaseFileTrails Is Nothing Then _FKT_CaseFileTrails = New cCaseFileTrails(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseFileTrails.GetCSVListofDBFields, " FROM ", _FKT_CaseFileTrails.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseFileTrails.Load(DBCmd)
                Catch
                    _FKT_CaseFileTrails = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseFileTrails.ParentItem = Me
            _FKT_CaseFileTrails.ParentCase = Me
            InitChildClass(_FKT_CaseFileTrails)
            Return _FKT_CaseFileTrails
        End Get
    End Property

    ''' <summary>
    ''' Foreclosure records from tblCaseForeclosure by CaseID. The steps are the same as every
    ''' other child set in this class.
    ''' </summary>
    <ForeignKeyTable("tblCaseForeclosure", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseForeclosures() As cCaseForeclosures
        Get
            If _FKT_CaseForeclosures Is Nothing Then _FKT_CaseForeclosures = New cCaseForeclosures(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseForeclosures.GetCSVListofDBFields, " FROM ", _FKT_CaseForeclosures.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseForeclosures.Load(DBCmd)
                Catch
                    _FKT_CaseForeclosures = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseForeclosures.ParentItem = Me
            _FKT_CaseForeclosures.ParentCase = Me
            InitChildClass(_FKT_CaseForeclosures)
            Return _FKT_CaseForeclosures
        End Get
    End Property

    ''' <summary>
    ''' Holding account rows from tblCaseHoldingAccount by CaseID. Each read with a positive ID
    ''' runs the query again before returning the cached collection.
    ''' </summary>
    <ForeignKeyTable("tblCaseHoldingAccount", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseHoldingAccounts() As cCaseHoldingAccounts
        Get
            If _FKT_CaseHoldingAccounts Is Nothing Then _FKT_CaseHoldingAccounts = New cCaseHoldingAccounts(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseHoldingAccounts.GetCSVListofDBFields, " FROM ", _FKT_CaseHoldingAccounts.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseHoldingAccounts.Load(DBCmd)
                Catch
                    _FKT_CaseHoldingAccounts = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseHoldingAccounts.ParentItem = Me
            _FKT_CaseHoldingAccounts.ParentCase = Me
            InitChildClass(_FKT_CaseHoldingAccounts)
            Return _FKT_CaseHoldingAccounts
        End Get
    End Property

    ''' <summary>
    ''' Liens from tblCaseLien by CaseID. The case identifier is passed as a parameter; the
    ''' field list and table name come from cCaseLiens.
    ''' </summary>
    <ForeignKeyTable("tblCaseLien", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseLiens() As cCaseLiens
        Get
            If _FKT_CaseLiens Is Nothing Then _FKT_CaseLiens = New cCaseLiens(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseLiens.GetCSVListofDBFields, " FROM ", _FKT_CaseLiens.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseLiens.Load(DBCmd)
                Catch
                    _FKT_CaseLiens = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseLiens.ParentItem = Me
            _FKT_CaseLiens.ParentCase = Me
            InitChildClass(_FKT_CaseLiens)
            Return _FKT_CaseLiens
        End Get
    End Property

    ''' <summary>
    ''' Party tracker rows from tblCaseListPartyTracker by CaseID. The query is rerun on each
    ''' read while ID is above zero.
    ''' </summary>
    <ForeignKeyTable("tblCaseListPartyTracker", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseListPartyTrackers() As cCaseListPartyTrackers
        Get
            If _FKT_CaseListPartyTrackers Is Nothing Then _FKT_CaseListPartyTrackers = New cCaseListPartyTrackers(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseListPartyTrackers.GetCSVListofDBFields, " FROM ", _FKT_CaseListPartyTrackers.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseListPartyTrackers.Load(DBCmd)
                Catch
                    _FKT_CaseListPartyTrackers = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseListPartyTrackers.ParentItem = Me
            _FKT_CaseListPartyTrackers.ParentCase = Me
            InitChildClass(_FKT_CaseListPartyTrackers)
            Return _FKT_CaseListPartyTrackers
        End Get
    End Property

    ''' <summary>
    ''' Marriage records from tblCaseMarriage by CaseID. This uses the same create-once,
    ''' load-on-read pattern as CaseBonds.
    ''' </summary>
    <ForeignKeyTable("tblCaseMarriage", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseMarriages() As cCaseMarriages
        Get
            If _FKT_CaseMarriages Is Nothing Then _FKT_CaseMarriages = New cCaseMarriages(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseMarriages.GetCSVListofDBFields, " FROM ", _FKT_CaseMarriages.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseMarriages.Load(DBCmd)
                Catch
                    _FKT_CaseMarriages = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseMarriages.ParentItem = Me
            _FKT_CaseMarriages.ParentCase = Me
            InitChildClass(_FKT_CaseMarriages)
            Return _FKT_CaseMarriages
        End Get
    End Property

    ''' <summary>
    ''' Motions from tblCaseMotion by CaseID. The parent links and InitChildClass are applied on
    ''' every read, whether or not a load ran.
    ''' </summary>
    <ForeignKeyTable("tblCaseMotion", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseMotions() As cCaseMotions
        Get
            If _FKT_CaseMotions Is Nothing Then _FKT_CaseMotions = New cCaseMotions(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseMotions.GetCSVListofDBFields, " FROM ", _FKT_CaseMotions.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseMotions.Load(DBCmd)
                Catch
                    _FKT_CaseMotions = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseMotions.ParentItem = Me
            _FKT_CaseMotions.ParentCase = Me
            InitChildClass(_FKT_CaseMotions)
            Return _FKT_CaseMotions
        End Get
    End Property

    ''' <summary>
    ''' Notes from tblCaseNote by CaseID. The same object comes back on every call; its contents
    ''' are refreshed by the query whenever ID is positive.
    ''' </summary>
    <ForeignKeyTable("tblCaseNote", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseNotes() As cCaseNotes
        Get
            If _FKT_CaseNotes Is Nothing Then _FKT_CaseNotes = New cCaseNotes(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseNotes.GetCSVListofDBFields, " FROM ", _FKT_CaseNotes.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseNotes.Load(DBCmd)
                Catch
                    _FKT_CaseNotes = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseNotes.ParentItem = Me
            _FKT_CaseNotes.ParentCase = Me
            InitChildClass(_FKT_CaseNotes)
            Return _FKT_CaseNotes
        End Get
    End Property

    ''' <summary>
    ''' Notifications from tblCaseNotification by CaseID. Reads are done with NOLOCK and a
    ''' CaseID parameter, as in the other sets.
    ''' </summary>
    <ForeignKeyTable("tblCaseNotification", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseNotifications() As cCaseNotifications
        Get
            If _FKT_CaseNotifications Is Nothing Then _FKT_CaseNotifications = New cCaseNotifications(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseNotifications.GetCSVListofDBFields, " FROM ", _FKT_CaseNotifications.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseNotifications.Load(DBCmd)
                Catch
                    _FKT_CaseNotifications = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseNotifications.ParentItem = Me
            _FKT_CaseNotifications.ParentCase = Me
            InitChildClass(_FKT_CaseNotifications)
            Return _FKT_CaseNotifications
        End Get
    End Property

    ''' <summary>
    ''' Parcels from tblCaseParcel by CaseID. The collection is built once, and each read with a
    ''' positive ID queries again.
    ''' </summary>
    <ForeignKeyTable("tblCaseParcel", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseParcels() As cCaseParcels
        Get
            If _FKT_CaseParcels Is Nothing Then _FKT_CaseParcels = New cCaseParcels(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseParcels.GetCSVListofDBFields, " FROM ", _FKT_CaseParcels.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseParcels.Load(DBCmd)
                Catch
                    _FKT_CaseParcels = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseParcels.ParentItem = Me
            _FKT_CaseParcels.ParentCase = Me
            InitChildClass(_FKT_CaseParcels)
            Return _FKT_CaseParcels
        End Get
    End Property

    ''' <summary>
    ''' Parties from tblCaseParty by CaseID. This is the last child set and follows the same
    ''' steps as CaseBonds: create once, reload while ID is above zero, link parents, then call
    ''' InitChildClass.
    ''' </summary>
    <ForeignKeyTable("tblCaseParty", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseParties() As cCaseParties
        Get
            If _FKT_CaseParties Is Nothing Then _FKT_CaseParties = New cCaseParties(_DB_, _GlobalClass) 'create it
            If Me.ID > 0 Then 'load it
                Dim SQLWhereClause As String = String.Concat("SELECT ", _FKT_CaseParties.GetCSVListofDBFields, " FROM ", _FKT_CaseParties.GetTableName, " WITH (NOLOCK) WHERE CaseID = @CaseID")
                Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLWhereClause)
                Try
                    DBCmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                    _FKT_CaseParties.Load(DBCmd)
                Catch
                    _FKT_CaseParties = Nothing
                    Throw
                Finally
                    DBCmd.Dispose()
                End Try
            End If 'loaded
            _FKT_CaseParties.ParentItem = Me
            _FKT_CaseParties.ParentCase = Me
            InitChildClass(_FKT_CaseParties)
            Return _FKT_CaseParties
        End Get
    End Property

End Class 'end class definition
