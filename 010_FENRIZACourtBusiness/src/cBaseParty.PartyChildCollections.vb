' Gives each party lazily loaded collections of the rows in other tables that point back at it
' through a party key column. Each of the eighteen read-only properties follows the same path. On
' first access it builds the collection with the shared _DB_ and _GlobalClass objects. Only when
' the party's ID is above zero does it run a parameterized SELECT against the collection's own
' table, filtered on one key column bound to Me.PartyID. The collection, loaded or still empty, is
' then linked back to this party through ParentItem and a role-specific parent property, passed to
' InitChildClass, and cached in its _FKT_ field, so later reads return the same instance without a
' query. A failed load clears the cache field and rethrows, so the next access starts over.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseParty
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyEMail", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyEMails() As cPartyEMails
        Get
            ' The cached field doubles as the loaded flag. A non-Nothing value means the
            ' collection was built earlier, so the getter skips straight to the return and issues
            ' no query; rows written to the table after that first read are not picked up by this
            ' instance.
            If _FKT_PartyEMails Is Nothing Then
                _FKT_PartyEMails = New cPartyEMails(_DB_, _GlobalClass)
                ' Only a party whose ID is above zero is queried. For a party with ID 0 the
                ' collection stays as constructed, with no rows loaded, but it is still linked to
                ' this party and initialised below.
                If Me.ID > 0 Then

                    ' Only the field list and table name, both supplied by the collection itself,
                    ' are concatenated into the text; the party key travels as a parameter. For a
                    ' party with PartyID 42 this reads the collection's table where PartyID =
                    ' @PartyID, with @PartyID bound to 42. NOLOCK is the SQL Server table hint
                    ' that reads without taking shared locks, so rows from uncommitted
                    ' transactions can appear.
                    Dim strSQL As String = "SELECT " & _FKT_PartyEMails.GetCSVListofDBFields() & " FROM " & _FKT_PartyEMails.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' The parameter name must match the @PartyID placeholder written into strSQL,
                    ' or the database rejects the query as referring to an undeclared variable.
                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        ' Load reads the rows returned by cmd into the freshly constructed
                        ' collection.
                        _FKT_PartyEMails.Load(cmd)
                    Catch
                        ' Clearing the field on failure keeps a partly filled collection out of
                        ' the cache, so the next read of PartyEMails builds a new one and queries
                        ' again. The bare Throw then rethrows the original exception with its
                        ' stack trace intact.
                        _FKT_PartyEMails = Nothing
                        Throw
                    Finally
                        ' Runs whether Load succeeds or throws, so the command object is released
                        ' on both paths.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links are set after loading and on both the queried and the unqueried
                ' path. ParentItem is the general link, while ParentParty is the typed link back
                ' to this party.
                _FKT_PartyEMails.ParentItem = Me
                _FKT_PartyEMails.ParentParty = Me
                ' InitChildClass runs once per collection, when it is first created, and only
                ' after both parent links are in place.
                InitChildClass(_FKT_PartyEMails)
            End If

            ' Later reads of the property hand back this same cached object.
            Return _FKT_PartyEMails

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyEmployment", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyEmployments() As cPartyEmployments
        Get
            ' Same caching rule as the e-mail collection: once built, the employment collection is
            ' reused and the database is not read again.
            If _FKT_PartyEmployments Is Nothing Then
                _FKT_PartyEmployments = New cPartyEmployments(_DB_, _GlobalClass)
                ' A party with ID 0 or below gets an employment collection with no rows loaded.
                If Me.ID > 0 Then

                    ' Filters the employment table on PartyID, with the value supplied through the
                    ' @PartyID parameter rather than pasted into the text.
                    Dim strSQL As String = "SELECT " & _FKT_PartyEmployments.GetCSVListofDBFields() & " FROM " & _FKT_PartyEmployments.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyEmployments.Load(cmd)
                    Catch
                        ' Resetting to Nothing before rethrowing means a failed load leaves no
                        ' half-built employment collection behind; the next access retries.
                        _FKT_PartyEmployments = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Linking happens after Load, so the rows are already present when the parent
                ' references and InitChildClass are applied.
                _FKT_PartyEmployments.ParentItem = Me
                _FKT_PartyEmployments.ParentParty = Me
                InitChildClass(_FKT_PartyEmployments)
            End If

            Return _FKT_PartyEmployments

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyImage", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyImages() As cPartyImages
        Get
            ' The first read of PartyImages builds and caches the collection; every later read
            ' returns the cached one.
            If _FKT_PartyImages Is Nothing Then
                _FKT_PartyImages = New cPartyImages(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Columns and table name come from the image collection itself, so the SELECT
                    ' list always matches the fields that collection expects to load.
                    Dim strSQL As String = "SELECT " & _FKT_PartyImages.GetCSVListofDBFields() & " FROM " & _FKT_PartyImages.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' Binds this party's PartyID to @PartyID. For PartyID 7, only image rows whose
                    ' PartyID column is 7 are returned.
                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyImages.Load(cmd)
                    Catch
                        ' On any exception from Load the cache is cleared and the error propagates
                        ' unchanged to the caller of PartyImages.
                        _FKT_PartyImages = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent properties point at this party whether or not the query ran.
                _FKT_PartyImages.ParentItem = Me
                _FKT_PartyImages.ParentParty = Me
                InitChildClass(_FKT_PartyImages)
            End If

            Return _FKT_PartyImages

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyMarriage", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyMarriages() As cPartyMarriages
        Get
            ' Marriage rows are loaded once per party instance and then served from the
            ' _FKT_PartyMarriages field.
            If _FKT_PartyMarriages Is Nothing Then
                _FKT_PartyMarriages = New cPartyMarriages(_DB_, _GlobalClass)
                ' The ID test decides only whether to query. The collection object is created
                ' either way, so callers never receive Nothing from this getter unless Load
                ' throws.
                If Me.ID > 0 Then

                    Dim strSQL As String = "SELECT " & _FKT_PartyMarriages.GetCSVListofDBFields() & " FROM " & _FKT_PartyMarriages.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        ' If Load throws, the Catch below discards the collection and the Finally
                        ' still disposes cmd before the exception leaves the getter.
                        _FKT_PartyMarriages.Load(cmd)
                    Catch
                        _FKT_PartyMarriages = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' The marriage collection receives the same two parent links and the same
                ' InitChildClass call as the other per-party collections.
                _FKT_PartyMarriages.ParentItem = Me
                _FKT_PartyMarriages.ParentParty = Me
                InitChildClass(_FKT_PartyMarriages)
            End If

            Return _FKT_PartyMarriages

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyName", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyNames() As cPartyNames
        Get
            ' Name rows follow the same build-once, cache, return-cached sequence.
            If _FKT_PartyNames Is Nothing Then
                _FKT_PartyNames = New cPartyNames(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' The WHERE column is PartyID, the same column named as the child key in the
                    ' ForeignKeyTable attribute above.
                    Dim strSQL As String = "SELECT " & _FKT_PartyNames.GetCSVListofDBFields() & " FROM " & _FKT_PartyNames.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyNames.Load(cmd)
                    Catch
                        ' Clearing the field before rethrowing keeps the "Is Nothing" test above
                        ' true, so a later call repeats the query instead of returning incomplete
                        ' names.
                        _FKT_PartyNames = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PartyNames.ParentItem = Me
                _FKT_PartyNames.ParentParty = Me
                ' InitChildClass sees the collection only after its rows are loaded and both
                ' parent links are set.
                InitChildClass(_FKT_PartyNames)
            End If

            Return _FKT_PartyNames

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyNotification", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyNotifications() As cPartyNotifications
        Get
            ' A second read of PartyNotifications returns the first instance even if notifications
            ' for this party changed in the database in between.
            If _FKT_PartyNotifications Is Nothing Then
                _FKT_PartyNotifications = New cPartyNotifications(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Reads every notification row for this party in one query, without paging or
                    ' ordering; row order is whatever the database returns.
                    Dim strSQL As String = "SELECT " & _FKT_PartyNotifications.GetCSVListofDBFields() & " FROM " & _FKT_PartyNotifications.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyNotifications.Load(cmd)
                    Catch
                        ' On a failed read the notification cache is emptied and the exception is
                        ' rethrown for the caller to handle.
                        _FKT_PartyNotifications = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Linking each collection back to its owning party is done in the same order in
                ' every getter: ParentItem first, then the typed parent, then InitChildClass.
                _FKT_PartyNotifications.ParentItem = Me
                _FKT_PartyNotifications.ParentParty = Me
                InitChildClass(_FKT_PartyNotifications)
            End If

            Return _FKT_PartyNotifications

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyPasswordHistory", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyPasswordHistorys() As cPartyPasswordHistorys
        Get
            ' Password-history rows are cached in _FKT_PartyPasswordHistorys after the first
            ' successful read.
            If _FKT_PartyPasswordHistorys Is Nothing Then
                _FKT_PartyPasswordHistorys = New cPartyPasswordHistorys(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Selects all history rows for this party through the parameterized PartyID
                    ' filter; the party key is never concatenated into the text.
                    Dim strSQL As String = "SELECT " & _FKT_PartyPasswordHistorys.GetCSVListofDBFields() & " FROM " & _FKT_PartyPasswordHistorys.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyPasswordHistorys.Load(cmd)
                    Catch
                        ' Failure handling matches the other getters: drop the collection,
                        ' rethrow, and let the Finally dispose the command.
                        _FKT_PartyPasswordHistorys = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set even when no query ran, so a collection for a party with ID
                ' 0 still refers back to its owner.
                _FKT_PartyPasswordHistorys.ParentItem = Me
                _FKT_PartyPasswordHistorys.ParentParty = Me
                InitChildClass(_FKT_PartyPasswordHistorys)
            End If

            Return _FKT_PartyPasswordHistorys

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyPhone", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyPhones() As cPartyPhones
        Get
            ' Phone rows are read on first use only; constructing a party does not query this
            ' table.
            If _FKT_PartyPhones Is Nothing Then
                _FKT_PartyPhones = New cPartyPhones(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' For PartyID 42 the phone table is read where PartyID = @PartyID with
                    ' @PartyID set to 42; a party with no phones yields no rows.
                    Dim strSQL As String = "SELECT " & _FKT_PartyPhones.GetCSVListofDBFields() & " FROM " & _FKT_PartyPhones.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyPhones.Load(cmd)
                    Catch
                        ' The phone cache is reset on error so the next access repeats the query
                        ' from a new collection.
                        _FKT_PartyPhones = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PartyPhones.ParentItem = Me
                _FKT_PartyPhones.ParentParty = Me
                ' InitChildClass is applied once, right after the phone collection is created and
                ' linked.
                InitChildClass(_FKT_PartyPhones)
            End If

            Return _FKT_PartyPhones

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyPrescription", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyPrescriptions() As cPartyPrescriptions
        Get
            ' Prescription rows follow the same build-once pattern, with the cache field acting as
            ' the loaded flag.
            If _FKT_PartyPrescriptions Is Nothing Then
                _FKT_PartyPrescriptions = New cPartyPrescriptions(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' The prescription collection supplies its own field list and table name; only
                    ' the PartyID filter is fixed here.
                    Dim strSQL As String = "SELECT " & _FKT_PartyPrescriptions.GetCSVListofDBFields() & " FROM " & _FKT_PartyPrescriptions.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyPrescriptions.Load(cmd)
                    Catch
                        ' Setting the field back to Nothing keeps a failed prescription load from
                        ' being returned on the next read.
                        _FKT_PartyPrescriptions = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' The collection is tied back to this party through ParentItem and ParentParty
                ' before InitChildClass runs.
                _FKT_PartyPrescriptions.ParentItem = Me
                _FKT_PartyPrescriptions.ParentParty = Me
                InitChildClass(_FKT_PartyPrescriptions)
            End If

            Return _FKT_PartyPrescriptions

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyRelationship", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyRelationships() As cPartyRelationships
        Get
            ' Relationship rows are cached per party instance after the first read of this
            ' property.
            If _FKT_PartyRelationships Is Nothing Then
                _FKT_PartyRelationships = New cPartyRelationships(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Only rows whose PartyID column equals this party's PartyID are selected; the
                    ' filter does not read any other party column of the relationship table.
                    Dim strSQL As String = "SELECT " & _FKT_PartyRelationships.GetCSVListofDBFields() & " FROM " & _FKT_PartyRelationships.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyRelationships.Load(cmd)
                    Catch
                        ' On failure the relationship collection is discarded and the original
                        ' exception is rethrown unchanged.
                        _FKT_PartyRelationships = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Both parent links point at this party whichever branch ran above.
                _FKT_PartyRelationships.ParentItem = Me
                _FKT_PartyRelationships.ParentParty = Me
                InitChildClass(_FKT_PartyRelationships)
            End If

            Return _FKT_PartyRelationships

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyRole", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyRoles() As cPartyRoles
        Get
            ' Role rows are loaded lazily and cached in _FKT_PartyRoles.
            If _FKT_PartyRoles Is Nothing Then
                _FKT_PartyRoles = New cPartyRoles(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' One parameterized query returns every role row for this party, with no extra
                    ' filtering in this getter.
                    Dim strSQL As String = "SELECT " & _FKT_PartyRoles.GetCSVListofDBFields() & " FROM " & _FKT_PartyRoles.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyRoles.Load(cmd)
                    Catch
                        ' Clearing the cache on error means the next read of PartyRoles rebuilds
                        ' the collection and queries again.
                        _FKT_PartyRoles = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PartyRoles.ParentItem = Me
                _FKT_PartyRoles.ParentParty = Me
                ' The role collection is initialised only once, right after it is first built.
                InitChildClass(_FKT_PartyRoles)
            End If

            Return _FKT_PartyRoles

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPartyTest", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PartyTests() As cPartyTests
        Get
            ' Test rows are read once per party instance and served from the cache afterwards.
            If _FKT_PartyTests Is Nothing Then
                _FKT_PartyTests = New cPartyTests(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Filters the test table on PartyID using the @PartyID parameter bound below.
                    Dim strSQL As String = "SELECT " & _FKT_PartyTests.GetCSVListofDBFields() & " FROM " & _FKT_PartyTests.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PartyTests.Load(cmd)
                    Catch
                        ' A failed load leaves _FKT_PartyTests as Nothing, so the "Is Nothing"
                        ' branch runs again on the next access.
                        _FKT_PartyTests = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                ' Same two parent links as the other per-party collections, set after loading.
                _FKT_PartyTests.ParentItem = Me
                _FKT_PartyTests.ParentParty = Me
                InitChildClass(_FKT_PartyTests)
            End If

            Return _FKT_PartyTests

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID 
    ''' </summary>
    <ForeignKeyTable("tblPaymentPlan", "PartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of PartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlansByPartyID() As cPaymentPlans
        Get
            ' Payment plans can refer to a party through three different columns. Each
            ' relationship has its own property and its own cache field, so these three
            ' collections of the same type are loaded and cached independently.
            If _FKT_PaymentPlansByPartyID Is Nothing Then
                _FKT_PaymentPlansByPartyID = New cPaymentPlans(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' This variant filters on the PartyID column of the payment-plan table. For
                    ' PartyID 42 it returns the plans whose PartyID is 42, and not plans where 42
                    ' appears only as a display or check payee.
                    Dim strSQL As String = "SELECT " & _FKT_PaymentPlansByPartyID.GetCSVListofDBFields() & " FROM " & _FKT_PaymentPlansByPartyID.GetTableName & " WITH (NOLOCK)" & " WHERE PartyID = " & "@PartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@PartyID", Me.PartyID))

                    Try
                        _FKT_PaymentPlansByPartyID.Load(cmd)
                    Catch
                        ' A failure clears only this cache field; the other two payment-plan
                        ' collections are not affected.
                        _FKT_PaymentPlansByPartyID = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PaymentPlansByPartyID.ParentItem = Me
                ' Uses ParentPartyFromPartyID instead of ParentParty, so the child collection
                ' records which of the three payment-plan columns links it to this party.
                _FKT_PaymentPlansByPartyID.ParentPartyFromPartyID = Me
                InitChildClass(_FKT_PaymentPlansByPartyID)
            End If

            Return _FKT_PaymentPlansByPartyID

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of DisplayPayeePartyID 
    ''' </summary>
    <ForeignKeyTable("tblPaymentPlan", "DisplayPayeePartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of DisplayPayeePartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlansByDisplayPayeePartyID() As cPaymentPlans
        Get
            ' Second payment-plan relationship, cached separately from the PartyID-based one
            ' above.
            If _FKT_PaymentPlansByDisplayPayeePartyID Is Nothing Then
                _FKT_PaymentPlansByDisplayPayeePartyID = New cPaymentPlans(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Filters on DisplayPayeePartyID. The placeholder carries the column's name,
                    ' but the value bound below is still this party's PartyID.
                    Dim strSQL As String = "SELECT " & _FKT_PaymentPlansByDisplayPayeePartyID.GetCSVListofDBFields() & " FROM " & _FKT_PaymentPlansByDisplayPayeePartyID.GetTableName & " WITH (NOLOCK)" & " WHERE DisplayPayeePartyID = " & "@DisplayPayeePartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' The parameter name here must match @DisplayPayeePartyID in the SQL text, not
                    ' @PartyID as in the other getters.
                    cmd.Parameters.Add(_DB.Param("@DisplayPayeePartyID", Me.PartyID))

                    Try
                        _FKT_PaymentPlansByDisplayPayeePartyID.Load(cmd)
                    Catch
                        ' On error only the display-payee cache is cleared, then the exception is
                        ' rethrown.
                        _FKT_PaymentPlansByDisplayPayeePartyID = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PaymentPlansByDisplayPayeePartyID.ParentItem = Me
                ' ParentPartyFromDisplayPayeePartyID marks this party as the display payee for the
                ' plans in this collection.
                _FKT_PaymentPlansByDisplayPayeePartyID.ParentPartyFromDisplayPayeePartyID = Me
                InitChildClass(_FKT_PaymentPlansByDisplayPayeePartyID)
            End If

            Return _FKT_PaymentPlansByDisplayPayeePartyID

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of CheckPayeePartyID 
    ''' </summary>
    <ForeignKeyTable("tblPaymentPlan", "CheckPayeePartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of CheckPayeePartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlansByCheckPayeePartyID() As cPaymentPlans
        Get
            ' Third payment-plan relationship, with its own cache field and its own query.
            If _FKT_PaymentPlansByCheckPayeePartyID Is Nothing Then
                _FKT_PaymentPlansByCheckPayeePartyID = New cPaymentPlans(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Filters on CheckPayeePartyID. A plan that names this party in more than one
                    ' of the three columns appears in each matching collection as a separate row
                    ' object.
                    Dim strSQL As String = "SELECT " & _FKT_PaymentPlansByCheckPayeePartyID.GetCSVListofDBFields() & " FROM " & _FKT_PaymentPlansByCheckPayeePartyID.GetTableName & " WITH (NOLOCK)" & " WHERE CheckPayeePartyID = " & "@CheckPayeePartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' Binds this party's PartyID under the @CheckPayeePartyID name used in the SQL
                    ' text.
                    cmd.Parameters.Add(_DB.Param("@CheckPayeePartyID", Me.PartyID))

                    Try
                        _FKT_PaymentPlansByCheckPayeePartyID.Load(cmd)
                    Catch
                        ' A failed load clears the check-payee cache so the next access queries
                        ' again.
                        _FKT_PaymentPlansByCheckPayeePartyID = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PaymentPlansByCheckPayeePartyID.ParentItem = Me
                ' ParentPartyFromCheckPayeePartyID records that this party is the check payee for
                ' the plans in this collection.
                _FKT_PaymentPlansByCheckPayeePartyID.ParentPartyFromCheckPayeePartyID = Me
                InitChildClass(_FKT_PaymentPlansByCheckPayeePartyID)
            End If

            Return _FKT_PaymentPlansByCheckPayeePartyID

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of EditorPartyID 
    ''' </summary>
    <ForeignKeyTable("tblPersonalEventPartyLink", "EditorPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of EditorPartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PersonalEventPartyLinksByEditorPartyID() As cPersonalEventPartyLinks
        Get
            ' Personal-event links refer to a party through two columns. This property covers the
            ' editor column and caches its own instance of the link collection.
            If _FKT_PersonalEventPartyLinksByEditorPartyID Is Nothing Then
                _FKT_PersonalEventPartyLinksByEditorPartyID = New cPersonalEventPartyLinks(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Selects link rows whose EditorPartyID equals this party's PartyID.
                    Dim strSQL As String = "SELECT " & _FKT_PersonalEventPartyLinksByEditorPartyID.GetCSVListofDBFields() & " FROM " & _FKT_PersonalEventPartyLinksByEditorPartyID.GetTableName & " WITH (NOLOCK)" & " WHERE EditorPartyID = " & "@EditorPartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' The parameter is named after the EditorPartyID column, matching the
                    ' placeholder in strSQL.
                    cmd.Parameters.Add(_DB.Param("@EditorPartyID", Me.PartyID))

                    Try
                        _FKT_PersonalEventPartyLinksByEditorPartyID.Load(cmd)
                    Catch
                        ' The editor-link cache is reset on failure; the editing-link collection
                        ' below is untouched.
                        _FKT_PersonalEventPartyLinksByEditorPartyID = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PersonalEventPartyLinksByEditorPartyID.ParentItem = Me
                ' ParentPartyFromEditorPartyID tells the child collection that this party is
                ' linked as the editor.
                _FKT_PersonalEventPartyLinksByEditorPartyID.ParentPartyFromEditorPartyID = Me
                InitChildClass(_FKT_PersonalEventPartyLinksByEditorPartyID)
            End If

            Return _FKT_PersonalEventPartyLinksByEditorPartyID

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of EditingPartyID 
    ''' </summary>
    <ForeignKeyTable("tblPersonalEventPartyLink", "EditingPartyID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of EditingPartyID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PersonalEventPartyLinksByEditingPartyID() As cPersonalEventPartyLinks
        Get
            ' Second personal-event link relationship, filtered on EditingPartyID and cached in a
            ' separate field from the editor links.
            If _FKT_PersonalEventPartyLinksByEditingPartyID Is Nothing Then
                _FKT_PersonalEventPartyLinksByEditingPartyID = New cPersonalEventPartyLinks(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' Selects link rows whose EditingPartyID equals this party's PartyID. A row
                    ' naming the party in both columns appears in both collections.
                    Dim strSQL As String = "SELECT " & _FKT_PersonalEventPartyLinksByEditingPartyID.GetCSVListofDBFields() & " FROM " & _FKT_PersonalEventPartyLinksByEditingPartyID.GetTableName & " WITH (NOLOCK)" & " WHERE EditingPartyID = " & "@EditingPartyID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    cmd.Parameters.Add(_DB.Param("@EditingPartyID", Me.PartyID))

                    Try
                        _FKT_PersonalEventPartyLinksByEditingPartyID.Load(cmd)
                    Catch
                        ' On error only the editing-link cache is cleared before the exception is
                        ' rethrown.
                        _FKT_PersonalEventPartyLinksByEditingPartyID = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PersonalEventPartyLinksByEditingPartyID.ParentItem = Me
                ' ParentPartyFromEditingPartyID identifies this party as the one in the
                ' EditingPartyID column.
                _FKT_PersonalEventPartyLinksByEditingPartyID.ParentPartyFromEditingPartyID = Me
                InitChildClass(_FKT_PersonalEventPartyLinksByEditingPartyID)
            End If

            Return _FKT_PersonalEventPartyLinksByEditingPartyID

        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of JudgeID 
    ''' </summary>
    <ForeignKeyTable("tblQueueJudgeWarrant", "JudgeID", "tblParty", "PartyID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on values of JudgeID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property QueueJudgeWarrants() As cQueueJudgeWarrants
        Get
            ' Warrant queue rows are matched through JudgeID instead of a column named PartyID.
            ' They are loaded once and cached like the other collections.
            If _FKT_QueueJudgeWarrants Is Nothing Then
                _FKT_QueueJudgeWarrants = New cQueueJudgeWarrants(_DB_, _GlobalClass)
                If Me.ID > 0 Then

                    ' For PartyID 42 this returns the queue rows whose JudgeID is 42.
                    Dim strSQL As String = "SELECT " & _FKT_QueueJudgeWarrants.GetCSVListofDBFields() & " FROM " & _FKT_QueueJudgeWarrants.GetTableName & " WITH (NOLOCK)" & " WHERE JudgeID = " & "@JudgeID"

                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' The party's own PartyID is bound to @JudgeID, so this party is matched as
                    ' the judge.
                    cmd.Parameters.Add(_DB.Param("@JudgeID", Me.PartyID))

                    Try
                        _FKT_QueueJudgeWarrants.Load(cmd)
                    Catch
                        ' A failed warrant load clears the cache and rethrows, leaving the next
                        ' read to query again.
                        _FKT_QueueJudgeWarrants = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_QueueJudgeWarrants.ParentItem = Me
                ' Although the filter column is JudgeID, the typed link set here is ParentParty,
                ' the same property the per-party collections use.
                _FKT_QueueJudgeWarrants.ParentParty = Me
                InitChildClass(_FKT_QueueJudgeWarrants)
            End If

            ' Returns the cached warrant collection, which stays empty when the party's ID is not
            ' above zero.
            Return _FKT_QueueJudgeWarrants

        End Get
    End Property

End Class
