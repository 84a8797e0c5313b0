' Gives a case object lazily loaded child collections, one per related table, each read from the
' database on first access and then kept in a field for later reads. Every property follows the
' same path: it builds a collection from _DB_ and _GlobalClass, and if ID is above zero it fills
' that collection with a parameterized SELECT whose column list and table name come from the
' collection itself. After the load, each collection gets this case as ParentItem and ParentCase
' and is passed to InitChildClass before it is returned. A load failure clears the field and
' rethrows the exception, so the next read starts over. Each getter disposes its command whether
' or not Load succeeds.
Partial Public MustInherit Class cBaseCase
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Declarations "

#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePetition", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CasePetitions() As cCasePetitions
        Get
            ' The field is both the cache and the loaded flag. Once it is set, every later read
            ' returns the same instance and nothing in this getter queries the database again, so
            ' rows written elsewhere after the first read do not show up through this property.
            If _FKT_CasePetitions Is Nothing Then
                ' The collection is created before the ID check, so the caller always gets a
                ' non-null collection bound to the same _DB_ and _GlobalClass as this case, even
                ' when no query runs.
                _FKT_CasePetitions = New cCasePetitions(_DB_, _GlobalClass)
                ' The guard tests ID, not CaseID. When ID is 0 or negative the whole SELECT block
                ' is skipped and the collection comes back with no rows loaded by this getter,
                ' though it is still parented and initialized below.
                If ID > 0 Then
                    ' The column list and table name are joined into the text from the
                    ' collection's own GetCSVListofDBFields and GetTableName, so the SELECT always
                    ' follows that collection's field mapping; only the key value is passed as a
                    ' parameter. WITH (NOLOCK) is the SQL Server hint that reads without taking
                    ' shared locks, so rows from uncommitted transactions can be returned.
                    Dim strSQL As String = "SELECT " & _FKT_CasePetitions.GetCSVListofDBFields & " FROM " & _FKT_CasePetitions.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    ' The parameter value is CaseID, while the guard above tested ID. For example,
                    ' with ID = 42 the query runs and @CaseID carries whatever CaseID holds at
                    ' that moment.
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' The field already holds the new collection at this point. If Load throws,
                    ' it is reset, so a later read runs the query again.
                    Try
                        _FKT_CasePetitions.Load(oCMD)
                    Catch
                        _FKT_CasePetitions = Nothing
                        Throw
                    Finally
                        ' Finally runs on both the success path and the failure path, so the
                        ' command is disposed even when Load throws and the Catch block rethrows.
                        oCMD.Dispose()
                    End Try
                End If
                ' The parent links are set after a successful load and also on the path where ID
                ' is not positive, so every collection this getter hands out points back to this
                ' object.
                _FKT_CasePetitions.ParentItem = Me
                _FKT_CasePetitions.ParentCase = Me
                ' InitChildClass is called last, once ParentItem and ParentCase are already in
                ' place. If it throws, the field is not reset, so the next read returns the cached
                ' collection without calling InitChildClass again.
                InitChildClass(_FKT_CasePetitions)
            End If
            Return _FKT_CasePetitions
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProcessAction", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseProcessActions() As cCaseProcessActions
        Get
            ' The ForeignKeyTable attribute above pairs tblCaseProcessAction.CaseID with
            ' tblCase.CaseID and sets CascadeSave. The getter does not read that attribute; it
            ' writes the same CaseID filter directly into its SQL.
            If _FKT_CaseProcessActions Is Nothing Then
                _FKT_CaseProcessActions = New cCaseProcessActions(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseProcessActions.GetCSVListofDBFields & " FROM " & _FKT_CaseProcessActions.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' Load receives the prepared command, but the getter keeps ownership of it and
                    ' disposes it in Finally.
                    Try
                        _FKT_CaseProcessActions.Load(oCMD)
                    Catch
                        ' The field must be cleared before Throw. Without that step, a half-loaded
                        ' collection would stay cached and later reads would return it as if the
                        ' load had succeeded.
                        _FKT_CaseProcessActions = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseProcessActions.ParentItem = Me
                _FKT_CaseProcessActions.ParentCase = Me
                InitChildClass(_FKT_CaseProcessActions)
            End If
            Return _FKT_CaseProcessActions
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProgram", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CasePrograms() As cCasePrograms
        Get
            If _FKT_CasePrograms Is Nothing Then
                _FKT_CasePrograms = New cCasePrograms(_DB_, _GlobalClass)
                ' Example: with ID = 0 nothing between here and End If runs. With ID = 7 the
                ' SELECT is built, bound and executed through Load before the parent links are
                ' set.
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CasePrograms.GetCSVListofDBFields & " FROM " & _FKT_CasePrograms.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CasePrograms.Load(oCMD)
                    Catch
                        _FKT_CasePrograms = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CasePrograms.ParentItem = Me
                _FKT_CasePrograms.ParentCase = Me
                InitChildClass(_FKT_CasePrograms)
            End If
            ' Callers that hold the result and later readers of this property get the same object,
            ' so items added through one reference are visible through the other.
            Return _FKT_CasePrograms
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePsi", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CasePsis() As cCasePsis
        Get
            ' Only the first read pays for the query. The cost of reading CasePsis depends on
            ' whether this field is already set.
            If _FKT_CasePsis Is Nothing Then
                _FKT_CasePsis = New cCasePsis(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CasePsis.GetCSVListofDBFields & " FROM " & _FKT_CasePsis.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        ' The bare Catch receives any exception from Load, whatever its type. The
                        ' field is cleared and Throw without an argument rethrows the original
                        ' exception with its stack trace intact.
                        _FKT_CasePsis.Load(oCMD)
                    Catch
                        _FKT_CasePsis = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CasePsis.ParentItem = Me
                _FKT_CasePsis.ParentCase = Me
                InitChildClass(_FKT_CasePsis)
            End If
            Return _FKT_CasePsis
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePublication", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CasePublications() As cCasePublications
        Get
            If _FKT_CasePublications Is Nothing Then
                _FKT_CasePublications = New cCasePublications(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' Only the key value is parameterized. The rest of the statement text comes
                    ' from methods on cCasePublications, so a change to that collection's field
                    ' list or table name changes this query without any edit here.
                    Dim strSQL As String = "SELECT " & _FKT_CasePublications.GetCSVListofDBFields & " FROM " & _FKT_CasePublications.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CasePublications.Load(oCMD)
                    Catch
                        _FKT_CasePublications = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' These assignments also run after a load that returns no rows, so an empty
                ' collection is still linked to this case.
                _FKT_CasePublications.ParentItem = Me
                _FKT_CasePublications.ParentCase = Me
                InitChildClass(_FKT_CasePublications)
            End If
            Return _FKT_CasePublications
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRearrest", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseRearrests() As cCaseRearrests
        Get
            If _FKT_CaseRearrests Is Nothing Then
                ' The collection receives the same _DB_ and _GlobalClass that every other child
                ' collection in this class receives from its getter.
                _FKT_CaseRearrests = New cCaseRearrests(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseRearrests.GetCSVListofDBFields & " FROM " & _FKT_CaseRearrests.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' If Load throws, the field is reset and a later read retries.
                    Try
                        _FKT_CaseRearrests.Load(oCMD)
                    Catch
                        _FKT_CaseRearrests = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseRearrests.ParentItem = Me
                _FKT_CaseRearrests.ParentCase = Me
                ' InitChildClass is the one setup call shared by all these getters, so a change
                ' there affects every child collection at once.
                InitChildClass(_FKT_CaseRearrests)
            End If
            Return _FKT_CaseRearrests
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRecording", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseRecordings() As cCaseRecordings
        Get
            If _FKT_CaseRecordings Is Nothing Then
                _FKT_CaseRecordings = New cCaseRecordings(_DB_, _GlobalClass)
                ' A zero ID and a negative ID take the same branch here; only a positive ID
                ' triggers a database read.
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseRecordings.GetCSVListofDBFields & " FROM " & _FKT_CaseRecordings.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        ' If Load fails partway through, any rows it already added are dropped
                        ' together with the collection when the field is cleared in the Catch
                        ' block.
                        _FKT_CaseRecordings.Load(oCMD)
                    Catch
                        _FKT_CaseRecordings = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseRecordings.ParentItem = Me
                _FKT_CaseRecordings.ParentCase = Me
                InitChildClass(_FKT_CaseRecordings)
            End If
            Return _FKT_CaseRecordings
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRedemption", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseRedemptions() As cCaseRedemptions
        Get
            If _FKT_CaseRedemptions Is Nothing Then
                _FKT_CaseRedemptions = New cCaseRedemptions(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' Worked case: if GetTableName returns T and GetCSVListofDBFields returns A,B,
                    ' the text sent is SELECT A,B FROM T WITH (NOLOCK) WHERE CaseID = @CaseID.
                    Dim strSQL As String = "SELECT " & _FKT_CaseRedemptions.GetCSVListofDBFields & " FROM " & _FKT_CaseRedemptions.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CaseRedemptions.Load(oCMD)
                    Catch
                        _FKT_CaseRedemptions = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' ParentItem and ParentCase are set even when ID is not positive. That is the only
                ' way a collection on that path gets its parent references in this getter.
                _FKT_CaseRedemptions.ParentItem = Me
                _FKT_CaseRedemptions.ParentCase = Me
                InitChildClass(_FKT_CaseRedemptions)
            End If
            Return _FKT_CaseRedemptions
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseReopen", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseReopens() As cCaseReopens
        Get
            ' If the first read happens while ID is 0 and ID later becomes positive, this property
            ' still returns the collection built on that first read. The query is not rerun
            ' because the field is already set.
            If _FKT_CaseReopens Is Nothing Then
                _FKT_CaseReopens = New cCaseReopens(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseReopens.GetCSVListofDBFields & " FROM " & _FKT_CaseReopens.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CaseReopens.Load(oCMD)
                    Catch
                        _FKT_CaseReopens = Nothing
                        Throw
                    Finally
                        ' The command is disposed before the exception leaves the getter, because
                        ' Finally runs as the rethrow from Catch unwinds.
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseReopens.ParentItem = Me
                _FKT_CaseReopens.ParentCase = Me
                InitChildClass(_FKT_CaseReopens)
            End If
            Return _FKT_CaseReopens
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseTask", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseTasks() As cCaseTasks
        Get
            ' Reading this property is the only thing that runs this query, so code that never
            ' reads CaseTasks never loads these rows.
            If _FKT_CaseTasks Is Nothing Then
                _FKT_CaseTasks = New cCaseTasks(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_CaseTasks.GetCSVListofDBFields & " FROM " & _FKT_CaseTasks.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CaseTasks.Load(oCMD)
                    Catch
                        ' After this reset the getter rethrows, so the lines that set the parent
                        ' links and call InitChildClass are skipped for the failed collection.
                        _FKT_CaseTasks = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseTasks.ParentItem = Me
                _FKT_CaseTasks.ParentCase = Me
                InitChildClass(_FKT_CaseTasks)
            End If
            Return _FKT_CaseTasks
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseUCR", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property CaseUCRs() As cCaseUCRs
        Get
            If _FKT_CaseUCRs Is Nothing Then
                _FKT_CaseUCRs = New cCaseUCRs(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' The filter is the same CaseID match used by the other case-level children;
                    ' only the table name and column list differ, and both come from the cCaseUCRs
                    ' instance.
                    Dim strSQL As String = "SELECT " & _FKT_CaseUCRs.GetCSVListofDBFields & " FROM " & _FKT_CaseUCRs.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_CaseUCRs.Load(oCMD)
                    Catch
                        _FKT_CaseUCRs = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_CaseUCRs.ParentItem = Me
                _FKT_CaseUCRs.ParentCase = Me
                InitChildClass(_FKT_CaseUCRs)
            End If
            Return _FKT_CaseUCRs
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCitation", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property Citations() As cCitations
        Get
            If _FKT_Citations Is Nothing Then
                ' The field is assigned before Load runs, so it is already non-null during Load. A
                ' read of Citations made from inside Load would return the collection that is
                ' still being filled.
                _FKT_Citations = New cCitations(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_Citations.GetCSVListofDBFields & " FROM " & _FKT_Citations.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' If Load throws, the field is reset and a later read retries.
                    Try
                        _FKT_Citations.Load(oCMD)
                    Catch
                        _FKT_Citations = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_Citations.ParentItem = Me
                _FKT_Citations.ParentCase = Me
                ' This runs only after the Try block has finished without an exception, or after
                ' the block was skipped because ID was not positive.
                InitChildClass(_FKT_Citations)
            End If
            Return _FKT_Citations
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPartyImage", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property PartyImages() As cPartyImages
        Get
            If _FKT_PartyImages Is Nothing Then
                _FKT_PartyImages = New cPartyImages(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' Rows are selected by CaseID alone, and no other condition narrows them.
                    ' Every row of the collection's table that carries this case's key is loaded
                    ' at once.
                    Dim strSQL As String = "SELECT " & _FKT_PartyImages.GetCSVListofDBFields & " FROM " & _FKT_PartyImages.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_PartyImages.Load(oCMD)
                    Catch
                        _FKT_PartyImages = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' The parent references are assigned to the collection object as a whole; nothing
                ' in this getter visits the individual rows.
                _FKT_PartyImages.ParentItem = Me
                _FKT_PartyImages.ParentCase = Me
                InitChildClass(_FKT_PartyImages)
            End If
            Return _FKT_PartyImages
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPaymentPlanCase", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property PaymentPlanCases() As cPaymentPlanCases
        Get
            If _FKT_PaymentPlanCases Is Nothing Then
                ' Only rows from the table named by cPaymentPlanCases are read. This query joins
                ' to no other table.
                _FKT_PaymentPlanCases = New cPaymentPlanCases(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_PaymentPlanCases.GetCSVListofDBFields & " FROM " & _FKT_PaymentPlanCases.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' If Load throws, the field is reset and a later read retries.
                    Try
                        _FKT_PaymentPlanCases.Load(oCMD)
                    Catch
                        _FKT_PaymentPlanCases = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_PaymentPlanCases.ParentItem = Me
                _FKT_PaymentPlanCases.ParentCase = Me
                ' A collection that reaches this line has either loaded without error or skipped
                ' the load entirely; a failed load never gets here.
                InitChildClass(_FKT_PaymentPlanCases)
            End If
            Return _FKT_PaymentPlanCases
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblQuerySaveHeader", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property QuerySaveHeaders() As cQuerySaveHeaders
        Get
            If _FKT_QuerySaveHeaders Is Nothing Then
                _FKT_QuerySaveHeaders = New cQuerySaveHeaders(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' As in the other getters, the statement is rebuilt on each first load from
                    ' the collection's current field list, so nothing about the SQL is cached
                    ' apart from the loaded collection.
                    Dim strSQL As String = "SELECT " & _FKT_QuerySaveHeaders.GetCSVListofDBFields & " FROM " & _FKT_QuerySaveHeaders.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_QuerySaveHeaders.Load(oCMD)
                    Catch
                        _FKT_QuerySaveHeaders = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' The back-references are set here so that InitChildClass, called next, receives a
                ' collection that already points to this case.
                _FKT_QuerySaveHeaders.ParentItem = Me
                _FKT_QuerySaveHeaders.ParentCase = Me
                InitChildClass(_FKT_QuerySaveHeaders)
            End If
            Return _FKT_QuerySaveHeaders
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of ParentCaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of ParentCaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblRelatedCase", "ParentCaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property RelatedCases() As cRelatedCases
        Get
            ' Unlike most getters here, this one filters on ParentCaseID, which matches the
            ' attribute that maps tblRelatedCase.ParentCaseID to tblCase.CaseID. Rows where this
            ' case appears only in another column are not loaded by this property.
            If _FKT_RelatedCases Is Nothing Then
                _FKT_RelatedCases = New cRelatedCases(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_RelatedCases.GetCSVListofDBFields & " FROM " & _FKT_RelatedCases.GetTableName & " WITH (NOLOCK) WHERE ParentCaseID = @ParentCaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    ' The parameter is named @ParentCaseID to match the SQL text, but its value is
                    ' still CaseID. The name in the SQL and the name passed to Param must agree
                    ' for the statement to run.
                    oCMD.Parameters.Add(_DB.Param("@ParentCaseID", CaseID))
                    Try
                        _FKT_RelatedCases.Load(oCMD)
                    Catch
                        _FKT_RelatedCases = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' ParentCase is set to this case, the same object whose CaseID was used as the
                ' ParentCaseID filter above.
                _FKT_RelatedCases.ParentItem = Me
                _FKT_RelatedCases.ParentCase = Me
                InitChildClass(_FKT_RelatedCases)
            End If
            Return _FKT_RelatedCases
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblRelatedCaseBond", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property RelatedCaseBonds() As cRelatedCaseBonds
        Get
            ' Although the name resembles RelatedCases, this collection is filtered on CaseID, not
            ' ParentCaseID, as its attribute declares.
            If _FKT_RelatedCaseBonds Is Nothing Then
                _FKT_RelatedCaseBonds = New cRelatedCaseBonds(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_RelatedCaseBonds.GetCSVListofDBFields & " FROM " & _FKT_RelatedCaseBonds.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_RelatedCaseBonds.Load(oCMD)
                    Catch
                        _FKT_RelatedCaseBonds = Nothing
                        Throw
                    Finally
                        ' The command is disposed here on every path through the Try block,
                        ' including when Load fails.
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_RelatedCaseBonds.ParentItem = Me
                _FKT_RelatedCaseBonds.ParentCase = Me
                InitChildClass(_FKT_RelatedCaseBonds)
            End If
            Return _FKT_RelatedCaseBonds
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblStorageItem", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property StorageItems() As cStorageItems
        Get
            If _FKT_StorageItems Is Nothing Then
                _FKT_StorageItems = New cStorageItems(_DB_, _GlobalClass)
                If ID > 0 Then
                    ' Worked case: for a case whose ID is 5, the SELECT runs once on the first
                    ' read of StorageItems; a second read finds the field set and returns at once.
                    Dim strSQL As String = "SELECT " & _FKT_StorageItems.GetCSVListofDBFields & " FROM " & _FKT_StorageItems.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_StorageItems.Load(oCMD)
                    Catch
                        _FKT_StorageItems = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' The linking runs after the load, so the collection is already filled when
                ' ParentItem and ParentCase are assigned.
                _FKT_StorageItems.ParentItem = Me
                _FKT_StorageItems.ParentCase = Me
                InitChildClass(_FKT_StorageItems)
            End If
            Return _FKT_StorageItems
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblSupremeCourtReport", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property SupremeCourtReports() As cSupremeCourtReports
        Get
            If _FKT_SupremeCourtReports Is Nothing Then
                ' The collection is created and cached in the field before the ID test, so the
                ' first read never leaves the field empty unless Load throws.
                _FKT_SupremeCourtReports = New cSupremeCourtReports(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_SupremeCourtReports.GetCSVListofDBFields & " FROM " & _FKT_SupremeCourtReports.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    ' If Load throws, the field is reset and a later read retries.
                    Try
                        _FKT_SupremeCourtReports.Load(oCMD)
                    Catch
                        _FKT_SupremeCourtReports = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                _FKT_SupremeCourtReports.ParentItem = Me
                _FKT_SupremeCourtReports.ParentCase = Me
                ' InitChildClass is called once per cached collection, on the first successful
                ' read, and not again on later reads.
                InitChildClass(_FKT_SupremeCourtReports)
            End If
            Return _FKT_SupremeCourtReports
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("ForeignKeyChildProperty") _
     , System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ") _
     , FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblUserActiveCase", "CaseID", "tblCase", "CaseID", CascadeSave:=True) _
     > Public Overridable ReadOnly Property UserActiveCases() As cUserActiveCases
        Get
            ' This collection is also selected on CaseID, like every other getter in this class
            ' except RelatedCases.
            If _FKT_UserActiveCases Is Nothing Then
                _FKT_UserActiveCases = New cUserActiveCases(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim strSQL As String = "SELECT " & _FKT_UserActiveCases.GetCSVListofDBFields & " FROM " & _FKT_UserActiveCases.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                    Dim oCMD As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    oCMD.Parameters.Add(_DB.Param("@CaseID", CaseID))
                    Try
                        _FKT_UserActiveCases.Load(oCMD)
                    Catch
                        _FKT_UserActiveCases = Nothing
                        Throw
                    Finally
                        oCMD.Dispose()
                    End Try
                End If
                ' On this path the load has completed or was skipped, so the collection can be
                ' linked to this case safely within this getter's own steps.
                _FKT_UserActiveCases.ParentItem = Me
                _FKT_UserActiveCases.ParentCase = Me
                InitChildClass(_FKT_UserActiveCases)
            End If
            ' The Return is reached only after every earlier step has finished without an
            ' exception; on failure, the caller sees the exception from Load or InitChildClass
            ' instead of a value.
            Return _FKT_UserActiveCases
        End Get
    End Property

#End Region

End Class
