Imports FENRIZA.Court
Imports FENRIZA
Imports FENRIZA.Utilities
Imports FENRIZA.Shared.Constants
Imports ElvaRo
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports System.Web

#Region " CourtDataLayer "

Imports FENRIZA.SharedRemoting
Imports System.Net.Mail

''' <summary>
''' Holds data access, logins, logging and type lookup for the court data. It works in one of two
''' modes, fixed when it is built. In the default mode the database, globals, security and DLShared
''' live in ThreadStatic fields, so every non-multithreaded instance on a thread shares them. In
''' multithreaded mode each instance owns its own database, globals and security.
''' </summary>
Public Class CourtDataLayer
    Inherits MarshalByRefObject
    Implements IDisposable
#Region " NonPartial Members "
    ''' <summary>
    ''' Writes each Added or Modified row of the first table back with one UPDATE per row, built
    ''' from its column values. Deleted, Detached and Unchanged rows are skipped. An Added row first
    ''' gets a new key from CreateRecordReturnID and is then written as an update of that new
    ''' record.
    ''' </summary>
    Public Sub UpdateGenericDataSet(ByRef ds As DataSet, ByVal TableName As String)
        'handles all tables/datasets coming from the generic classes which return DataSet when Count <> 1, also handles returning collections of classes as well
        ds.Tables(0).TableName = TableName
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim sSQL As String = "UPDATE " & TableName & " SET "
            Dim sSets As String = String.Empty
            Dim sColumns As String = String.Empty
            Dim sValues As String = String.Empty
            Dim bDone As Boolean = False
            Select Case dr.RowState
                Case DataRowState.Added
                    ' The key column name follows the table name: "tblCase" gives "CaseID".
                    ' Otherwise the name is "ID" when that column exists, else TableName & "ID". A
                    ' TableName shorter than three characters makes Substring(0, 3) throw.
                    Dim iDetNewKey As Integer = DataBase.CreateRecordReturnID(TableName)
                    Dim sKeyCol As String = TableName & "ID"
                    If TableName.Substring(0, 3).ToLower = "tbl" Then
                        sKeyCol = TableName.Substring(3) & "ID"
                    ElseIf ds.Tables(0).Columns.Contains("ID") Then
                        sKeyCol = "ID"
                    End If
                    ' The key column is made writable just long enough to store the new ID, then
                    ' made read-only again.
                    ds.Tables(0).Columns(sKeyCol).ReadOnly = False
                    dr.BeginEdit()
                    dr(sKeyCol) = iDetNewKey
                    dr.EndEdit()
                    ds.Tables(0).Columns(sKeyCol).ReadOnly = True
                Case DataRowState.Deleted
                    Continue For
                Case DataRowState.Modified
                    dr.BeginEdit()
                    ' The audit stamp is written only when both columns exist, so tables without
                    ' audit columns still save.
                    If ds.Tables(0).Columns.Contains("ModifyByUserID") AndAlso ds.Tables(0).Columns.Contains("ModifyDate") Then
                        dr("ModifyByUserID") = CurrentUser.PartyID
                        dr("ModifyDate") = DataBase.GetCurrentDateTime
                    End If
                    dr.EndEdit()
                Case DataRowState.Detached
                    Continue For
                Case DataRowState.Unchanged
                    Continue For
            End Select
            Dim IdxCol As String = String.Empty ' blank for an error condition
            Dim IdxFld As String = String.Empty
            ' This builds the WHERE clause from the same naming rule. For a "tbl" table the key is
            ' read from "<rest>ID". Otherwise the key is read from "ID" or from TableName & "ID",
            ' but the clause always names TableName & "ID" on the database side. Example: table
            ' "Case" with an ID column of 7 gives " WHERE CaseID=7".
            If (TableName.Substring(0, 3).ToLower = "tbl") Then

                IdxCol = TableName.Substring(3) & "ID"
                IdxFld = " WHERE " & TableName.Substring(3) & "ID=" & dr(IdxCol).ToString
            Else
                IdxCol = "ID"
                If dr.Table.Columns.Contains(IdxCol) Then
                    IdxFld = " WHERE " & TableName & "ID=" & dr(IdxCol).ToString
                ElseIf dr.Table.Columns.Contains(TableName & IdxCol) Then
                    IdxFld = " WHERE " & TableName & "ID=" & dr(TableName & IdxCol).ToString
                End If
            End If
            For Each dc As DataColumn In dr.Table.Columns

                ' The key column is left out of the SET list, under either of its two possible
                ' names, and so is any column named "sort".
                If (dc.ColumnName.ToLower = IdxCol.ToLower) OrElse (dc.ColumnName.ToLower = (TableName.ToLower & IdxCol.ToLower)) Then
                    Continue For
                ElseIf (dc.ColumnName.ToLower = "sort") Then
                    Continue For
                End If

                ' The .NET type chooses how a value is written. Numbers are written as ToString,
                ' with null as 0. Booleans are written as 1 or 0, with null as 0. Strings and
                ' chars are quoted with inner quotes doubled, so O'Brien becomes 'O''Brien', and
                ' null becomes ''. DateTimes use the invariant ISO-style pattern, with null as
                ' NULL. Columns of any other type are left out of the statement.
                Select Case dc.DataType.ToString.ToLower
                    Case "system.int16", "system.int32", "system.int64", "system.single", "system.byte", "system.uint16", "system.uint32", "system.uint64", "system.decimal", "system.double", "system.sbyte"
                        sColumns &= "," & dc.ColumnName & "="
                        If (IsDBNull(dr(dc.ColumnName))) Then
                            sColumns &= "0"
                        Else
                            sColumns &= dr(dc.ColumnName).ToString
                        End If
                    Case "system.boolean"
                        sColumns &= "," & dc.ColumnName & "="
                        If (IsDBNull(dr(dc.ColumnName))) Then
                            sColumns &= "0"
                        Else
                            If CBool(dr(dc.ColumnName)) Then
                                sColumns &= "1"
                            Else
                                sColumns &= "0"
                            End If
                        End If
                    Case "system.string", "system.char"
                        sColumns &= "," & dc.ColumnName & "="
                        If Not (IsDBNull(dr(dc.ColumnName))) Then
                            sColumns &= "'" & Replace(dr(dc.ColumnName).ToString, "'", "''") & "'"
                        Else
                            sColumns &= "''"
                        End If
                    Case "system.datetime"
                        sColumns &= "," & dc.ColumnName & "="
                        If (IsDBNull(dr(dc.ColumnName))) Then
                            sColumns &= "NULL"
                        Else
                            sColumns &= "'" & CDate(dr(dc.ColumnName)).ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "'"
                        End If
                End Select
            Next
            ' The stamp is put back into the row after the SET list has been built. If the table
            ' has no such columns, the exception is swallowed and the row is still written.
            dr.BeginEdit()
            Try
                dr("ModifyByUserID") = CurrentUser.PartyID
                dr("ModifyDate") = DataBase.GetCurrentDateTime
            Catch ex As Exception

            End Try
            dr.EndEdit()

            ' This strips the leading comma. If no column reached the SET list, sColumns is empty
            ' and Substring(1) throws.
            sColumns = sColumns.Substring(1)
            ' The key and WHERE clause are worked out again from the row as it stands after the
            ' edits above.
            If (TableName.Substring(0, 3).ToLower = "tbl") Then
                IdxCol = TableName.Substring(3) & "ID"
                IdxFld = " WHERE " & TableName.Substring(3) & "ID=" & dr(IdxCol).ToString
            Else
                IdxCol = "ID"
                If dr.Table.Columns.Contains(IdxCol) Then
                    IdxFld = " WHERE " & TableName & "ID=" & dr(IdxCol).ToString
                ElseIf dr.Table.Columns.Contains(TableName & IdxCol) Then
                    IdxFld = " WHERE " & TableName & "ID=" & dr(TableName & IdxCol).ToString
                End If
            End If
            Try
            Catch ex As Exception

            End Try
            ' Each row's statement runs at once. Row states are not accepted here, so the rows
            ' stay Added or Modified afterwards.
            sSQL = sSQL & sColumns & IdxFld
            Dim dbComm As DbCommand = DataBase.GetCommand(sSQL)
            DataBase.ExecuteNonQuery(dbComm)
        Next
    End Sub
    ''' <summary>
    ''' Runs SELECT DISTINCT on one field and returns the first column of each row as a string
    ''' array. Each value goes through StringUtils.GetString with an empty default. Any failure is
    ''' rethrown as an ApplicationException naming the field and table, with the original as inner
    ''' exception.
    ''' </summary>
    Public Function GetDistinctListOfFieldInTable(ByVal psField As String, ByVal psTable As String) As String()

        ' Only returns Text Fields
        Try
            Dim foundColumnElts As New ArrayList
            Dim dt As DataTable
            ' PushLoad and PopLoad bracket the query under a label naming the field and table.
            DataBase.PushLoad("Distinct of " & psField & " in " & psTable)
            dt = DataBase.GetDataSet("SELECT DISTINCT  " & psField & "   FROM " & psTable, False).Tables(0)
            For Each dr As DataRow In dt.Rows
                foundColumnElts.Add(StringUtils.GetString(dr(0), ""))
            Next
            DataBase.PopLoad()
            Return CType(foundColumnElts.ToArray(GetType(String)), String())
        Catch ex As Exception
            Throw New ApplicationException("Could not load distinct " & psField & " from " & psTable & "! " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Uses the calling thread's shared database clock. It falls back to the local machine clock
    ''' when that thread has no non-multithreaded database or when the call throws. Because _ptgdb
    ''' is ThreadStatic, another thread's database is never used.
    ''' </summary>
    Public Shared Function CurrentDate() As DateTime
        'This function gets the current date and time from the database.
        'this allows us to standardize the database clock, even if the computer times are off.
        If _ptgdb IsNot Nothing Then
            Try
                Return _ptgdb.GetCurrentDateTime
            Catch ex As Exception
                Return DateTime.Now
            End Try
        Else
            Return DateTime.Now
        End If
    End Function
    ''' <summary>
    ''' Works like CurrentDate, but on the UTC clock, falling back to DateTime.UtcNow.
    ''' </summary>
    Public Shared Function CurrentUTCDate() As DateTime
        'This function gets the current date and time from the database.
        'this allows us to standardize the database clock, even if the computer times are off.
        If _ptgdb IsNot Nothing Then
            Try
                Return _ptgdb.GetCurrentUTCDateTime
            Catch ex As Exception
                Return DateTime.UtcNow
            End Try
        Else
            Return DateTime.UtcNow
        End If
    End Function
    ''' <summary>
    ''' Builds a MailMessage from the configured from address and name to psEmail, with the given
    ''' subject and body. It returns False when building fails, such as when MailAddress rejects an
    ''' empty or malformed address; otherwise it returns True.
    ''' </summary>
    Public Shared Function EmailMessage(ByVal psEmail As String, ByVal piMessageType As Integer, ByVal psSubject As String, ByVal psBody As String) As Boolean
        Try
            Dim strFrom As String
            strFrom = GlobalsShared.Settings.EmailFromAddress
            Dim fromAddress As New MailAddress(GlobalsShared.Settings.EmailFromAddress, GlobalsShared.Settings.EmailFromName)
            Dim toAddress As New MailAddress(psEmail)

            Dim objMail As New MailMessage(fromAddress, toAddress)
            objMail.Body = psBody
            objMail.Subject = psSubject
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Takes the table and ID field from the class item and turns the randomly picked value into an
    ''' Integer with CIntFromObj.
    ''' </summary>
    Public Function GetRandomIDFromClass(ByVal ptClass As FENRIZABaseClassItem) As Integer
        Dim iID As Integer = 0
        iID = ElvaRo.Conversion.CIntFromObj(GetRandomFieldFromTable(ptClass.GetTableName, ptClass.IDFieldName))
        Return iID
    End Function

    Public Function GetRandomFieldFromTable(ByVal psTableName As String, ByVal psFieldName As String) As Object
        Dim vl As Object = Nothing
        Dim sSQL As String
        ' ORDER BY NEWID() gives each row a fresh random sort key, so TOP 1 picks one row at
        ' random. NOLOCK reads without taking shared locks, so uncommitted rows may be returned.
        sSQL = "SELECT TOP 1  [" & psFieldName & "]  FROM  [" & psTableName & "] WITH (NOLOCK) ORDER BY NEWID()"
        vl = DataBase.ExecuteScalar(sSQL)
        Return vl
    End Function
#End Region
#Region " Partial Members "
    ''' <summary>
    ''' ThreadStatic gives every thread its own copy of these fields. Work done on a new thread sees
    ''' them empty until it sets them up itself.
    ''' </summary>
    <ThreadStatic()> Private Shared _Globals As cGlobal
    <ThreadStatic()> Private Shared _ptgdb As FENRIZADataBase
    <ThreadStatic()> Private Shared _SecuritySharedMember As UserSecurity = Nothing
    ''' <summary>
    ''' Lazily creates the calling thread's UserSecurity on first read. It is used only by
    ''' non-multithreaded instances.
    ''' </summary>
    Private Shared Property _SecurityShared() As UserSecurity
        Get
            If _SecuritySharedMember Is Nothing Then
                _SecuritySharedMember = New UserSecurity
            End If
            Return _SecuritySharedMember
        End Get
        Set(ByVal value As UserSecurity)
            _SecuritySharedMember = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' This delegate is copied into the instance's own cGlobal only when that object is first
    ''' created in Globals. Changing it later does not reach a cGlobal that already exists.
    ''' </summary>
    Public delegateLogMessage_MT As cGlobal.delegatetypeLogMessage = Nothing
    ''' <summary>
    ''' This delegate is copied into the thread's shared cGlobal when GlobalsShared or Globals first
    ''' creates it. Later changes do not reach an existing shared cGlobal.
    ''' </summary>
    Public Shared delegateLogMessage As cGlobal.delegatetypeLogMessage = Nothing

    Public ReadOnly Property CurrentUser() As FENRIZAUser
        Get
            Return Security.CurrentUser
        End Get
    End Property
    ''' <summary>
    ''' Per-thread default data layer. It refuses a multithreaded layer, whose state lives in the
    ''' instance rather than in the thread fields behind shared access. Nothing clears it.
    ''' </summary>
    Public Shared Property DLShared() As CourtDataLayer
        Get
            Return _DLShared
        End Get
        Set(ByVal value As CourtDataLayer)
            If Not (value Is Nothing) Then
                If value.IsMultithreaded Then
                    Throw New ApplicationException("Cannot set DLShared using a Multithreaded Datalayer")
                End If
            End If
            _DLShared = value
        End Set
    End Property
    <ThreadStatic()> Private Shared _DLShared As CourtDataLayer = Nothing

    Public ReadOnly Property CurrentUserID() As Integer
        Get
            Return CurrentUser.PartyID
        End Get
    End Property
    ''' <summary>
    ''' Lazily creates the calling thread's cGlobal. This is the same _Globals field that
    ''' non-multithreaded instances return from Globals.
    ''' </summary>
    Public Shared Property GlobalsShared() As cGlobal
        Get
            If _Globals Is Nothing Then
                _Globals = New cGlobal
                _Globals.delegateLogMessage = CourtDataLayer.delegateLogMessage
            End If
            Return _Globals
        End Get
        Set(ByVal value As cGlobal)
            _Globals = value
        End Set
    End Property
    Private _GlobalsMT As cGlobal = Nothing
    ''' <summary>
    ''' A multithreaded instance gets its own cGlobal, whose DataLayer points back to this instance.
    ''' A non-multithreaded instance shares the thread's cGlobal, whose DataLayer is not set here.
    ''' </summary>
    Public Property Globals() As cGlobal
        Get
            If _Multithreaded Then
                If _GlobalsMT Is Nothing Then
                    _GlobalsMT = New cGlobal
                    _GlobalsMT.DataLayer = Me
                    _GlobalsMT.delegateLogMessage = Me.delegateLogMessage_MT
                End If
                Return _GlobalsMT
            Else
                If _Globals Is Nothing Then
                    _Globals = New cGlobal
                    _Globals.delegateLogMessage = CourtDataLayer.delegateLogMessage
                End If
                Return _Globals
            End If
        End Get
        Set(ByVal value As cGlobal)
            If _Multithreaded Then
                _GlobalsMT = value
            Else
                _Globals = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is a fresh Guid from either constructor, so two layers never share it, even when they
    ''' share thread state.
    ''' </summary>
    Private _InstanceID As Guid
    Public ReadOnly Property InstanceID() As Guid
        Get
            Return _InstanceID
        End Get
    End Property
    ''' <summary>
    ''' Set only by the second constructor, and never changed afterwards. Every mode-dependent
    ''' property and both SetDatabase branches read it.
    ''' </summary>
    Private _Multithreaded As Boolean = False
    Public ReadOnly Property IsMultithreaded() As Boolean
        Get
            Return _Multithreaded
        End Get
    End Property
    Private _SecurityMT As UserSecurity

    ''' <summary>
    ''' A multithreaded instance returns the UserSecurity made in its constructor. Otherwise the
    ''' thread's lazily created one is returned, so the setter on a non-multithreaded instance
    ''' replaces it for the whole thread.
    ''' </summary>
    Public Property Security() As UserSecurity
        Get
            If _Multithreaded Then
                Return _SecurityMT
            Else
                Return _SecurityShared
            End If
        End Get
        Set(ByVal value As UserSecurity)

            If _Multithreaded Then
                _SecurityMT = value
            Else
                _SecurityShared = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes go through Globals, which may create the cGlobal on first use.
    ''' </summary>
    Public Property SettingsGroup() As String
        Get
            Return Globals.SettingsGroup
        End Get
        Set(ByVal value As String)
            Globals.SettingsGroup = value
        End Set
    End Property
    Private _Tag As Object
    Public Property Tag() As Object
        Get
            Return _Tag
        End Get
        Set(ByVal value As Object)
            _Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Forwarded to whichever database DataBase picks for this instance's mode.
    ''' </summary>
    Public Property TimeZoneOffset() As Integer
        Get
            Return DataBase.TimeZoneOffset
        End Get
        Set(ByVal value As Integer)
            DataBase.TimeZoneOffset = value
        End Set
    End Property
    Private _VerDateString As String = "N/A"

    Public Property VerDateString() As String
        Get
            Return _VerDateString
        End Get
        Set(ByVal value As String)
            _VerDateString = value
        End Set
    End Property
    Private _ptgdbMT As FENRIZADataBase = Nothing
    ''' <summary>
    ''' Returns the calling thread's shared database whatever instance is asking, and even when only
    ''' multithreaded layers exist.
    ''' </summary>
    Public Shared ReadOnly Property DataBaseShared() As FENRIZADataBase
        Get
            Return _ptgdb
        End Get
    End Property
    ''' <summary>
    ''' Every query method in the class goes through this property, so the mode alone decides which
    ''' connection they use.
    ''' </summary>
    Public ReadOnly Property DataBase() As FENRIZADataBase
        Get
            If _Multithreaded Then
                Return _ptgdbMT
            Else
                Return _ptgdb
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns only the instance-owned database, so it is Nothing on a non-multithreaded instance.
    ''' </summary>
    Public ReadOnly Property DatabaseInstance() As FENRIZADataBase
        Get
            Return _ptgdbMT
        End Get
    End Property

    Public ReadOnly Property Settings() As cSettings
        Get
            Return Globals.Settings
        End Get
    End Property
    ''' <summary>
    ''' Parses the stored connection string again and returns the ToStringNoCredentials form of it.
    ''' </summary>
    Public Function GetConnectionStringSafe() As String
        Dim cs As ConnectionString = FENRIZA.SharedRemoting.ConnectionString.CreateNewConnectionString(_ConnectionString)
        Return cs.ToStringNoCredentials()
    End Function
#Region " New And Dispose "
    ''' <summary>
    ''' Builds a non-multithreaded layer from the "ConnectionString" app setting. SetDatabase throws
    ''' when that setting is missing or blank.
    ''' </summary>
    Public Sub New()
        _InstanceID = Guid.NewGuid
        SetDatabase(System.Configuration.ConfigurationManager.AppSettings.Item("ConnectionString"), 0)
    End Sub
    Public Sub New(ByVal pBUserConnString As Boolean, ByVal psConnectionString As String, ByVal pbUseMultithreaded As Boolean, Optional ByVal partyid As Integer = 0)
        ' The mode and _SecurityMT must be in place before SetDatabase. SetDatabase picks its
        ' field by mode and calls Security.SetDB, which would otherwise reach a Nothing
        ' UserSecurity.
        _Multithreaded = pbUseMultithreaded
        If _Multithreaded Then
            _SecurityMT = New UserSecurity
        End If
        _InstanceID = Guid.NewGuid
        SetDatabase(psConnectionString, partyid)
    End Sub

    Private _ConnectionString As String = ""
    ''' <summary>
    ''' Opens a FENRIZADataBase for the mode and makes sure it reports the "court" app name,
    ''' ignoring case and surrounding spaces, so " Court " passes. It then hands the database to
    ''' Security. In non-multithreaded mode this replaces the database of every non-multithreaded
    ''' layer on the same thread.
    ''' </summary>
    Public Sub SetDatabase(ByVal ConnectionString As String, Optional ByVal partyId As Integer = 0)

        If StringUtils.GetString(ConnectionString, "").Trim = "" Then
            Throw New ArgumentNullException("Set Database passed an empty connection string, make sure the Connection String is set properly")
        End If
        _ConnectionString = ConnectionString
        If _Multithreaded Then
            _ptgdbMT = New FENRIZADataBase(_ConnectionString, 0, Nothing, True, partyId)
            If _ptgdbMT.DBVersion.AppName.Trim.ToLower <> "court" Then
                Throw New ApplicationException("Connected Database is not an Court Database.  (Missing Court in AppName field in tblVersion!) -- Contains (" & _ptgdbMT.DBVersion.AppName & ")")
            End If
            ' Only the multithreaded branch does this fallback. A PartyID of 0 is replaced by the
            ' "DatabaseUser" app setting. If that setting does not parse, TryParse leaves PartyID
            ' at 0.
            If _ptgdbMT.CurrentUser IsNot Nothing AndAlso _ptgdbMT.CurrentUser.PartyID = 0 Then
                Int32.TryParse(System.Configuration.ConfigurationManager.AppSettings.Item("DatabaseUser"), _ptgdbMT.CurrentUser.PartyID)
            End If

            Me.Security.SetDB(_ptgdbMT)

        Else
            _ptgdb = New FENRIZADataBase(_ConnectionString, 0, Nothing, True, partyId)
            If _ptgdb.DBVersion.AppName.Trim.ToLower <> "court" Then
                Throw New ApplicationException("Connected Database is not an Court Database.  (Missing Court in AppName field in tblVersion!) -- Contains (" & _ptgdb.DBVersion.AppName & ")")
            End If

            Me.Security.SetDB(_ptgdb)
        End If
    End Sub
    ''' <summary>
    ''' Sets only the thread's shared database, without the app-name check or Security.SetDB. A
    ''' multithreaded instance's DataBase is unaffected.
    ''' </summary>
    Public Sub SetDatabase(ByVal db As FENRIZADataBase)
        _ptgdb = db
    End Sub

    ''' <summary>
    ''' Gives "&lt;windows account&gt; on &lt;machine name&gt;" for the current process identity.
    ''' </summary>
    Public Shared Function GetDatalayerRuntimeContext() As String
        Dim sRet As String
        sRet = System.Security.Principal.WindowsIdentity.GetCurrent().Name & " on " & System.Environment.MachineName
        Return sRet
    End Function

    ''' <summary>
    ''' Clears only the calling thread's cGlobal, since _Globals is ThreadStatic. Under ASP.NET it
    ''' holds the application lock meanwhile, so other requests cannot change application state in
    ''' between.
    ''' </summary>
    Public Shared Sub ClearGlobals()
        ' Lock the application to make sure that no other messages can be received
        If HttpContext.Current IsNot Nothing Then HttpContext.Current.Application.Lock()
        If _Globals IsNot Nothing Then
            _Globals.ClearGlobals("")
        End If
        _Globals = Nothing
        ' Unlock the application now that you are done.
        If HttpContext.Current IsNot Nothing Then HttpContext.Current.Application.UnLock()
    End Sub

    ''' <summary>
    ''' DateTime.MinValue stands for "never set". No shown code here sets it.
    ''' </summary>
    Private _LastGlobalLoadTime As DateTime = DateTime.MinValue
    Public Property LastGlobalLoadTime() As DateTime
        Get
            Return _LastGlobalLoadTime
        End Get
        Set(ByVal value As DateTime)
            _LastGlobalLoadTime = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a type in this assembly and namespace by short name, ignoring case, through its
    ''' public (FENRIZADataBase, cGlobal) constructor fed with this layer's DataBase and Globals.
    ''' Example: "cparty" resolves "&lt;namespace&gt;.cParty". An unknown name returns Nothing;
    ''' other failures are rethrown as ArgumentException.
    ''' </summary>
    Public Function CreateClassByName(ByVal psName As String) As Object
        Dim obj As Object = Nothing

        Dim args(1) As Object
        args(0) = DataBase
        args(1) = Globals
        Try
            obj = Me.GetType().Assembly.CreateInstance(Me.GetType().Namespace & "." & psName, True, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Nothing, args, System.Globalization.CultureInfo.CurrentCulture, Nothing)
        Catch ex As Exception
            Throw New ArgumentException("Could not create class """ & psName & """ by Name : " & ex.Message, "psName", ex)
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' Scans every type in this assembly for a FENRIZATableInfo attribute whose TableName matches,
    ''' ignoring case. It stops at the first match. It builds the collection or single class through
    ''' CreateClassByName. When nothing is found or built, it logs a warning and returns Nothing.
    ''' </summary>
    Public Function CreateClassByTableName(ByVal psTableName As String, Optional ByVal pbCreateCollectionClass As Boolean = False) As Object
        Dim obj As Object = Nothing
        For Each ty As Type In Me.GetType().Assembly.GetTypes
            Dim info As FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
            Dim types() As Object = ty.GetCustomAttributes(GetType(FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo), False)
            If types.Length > 0 Then
                info = DirectCast(types(0), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo)
                If info IsNot Nothing Then
                    If info.TableName.ToLower = psTableName.ToLower Then
                        Try
                            If pbCreateCollectionClass Then
                                obj = CreateClassByName(info.CollectionClassName)
                            Else
                                obj = CreateClassByName(info.SingleClassName)
                            End If
                        Catch ex As Exception
                            Throw New ApplicationException("Error in CreateClassByTableName Could not create class for table " & psTableName & " " & ex.Message, ex)
                        End Try
                        Exit For
                    End If
                End If
            End If
        Next
        If obj Is Nothing Then
            LogMessage("Error in CreateClassByTableName Could not find datalayer class for table " & psTableName, Nothing, TraceEventType.Warning)
        End If
        Return obj
    End Function
    ''' <summary>
    ''' Uses the same attribute scan, but returns the Type. Type.GetType with a namespace-qualified
    ''' name and no assembly name searches the calling assembly, which here is this one. The lookup
    ''' is case-sensitive, unlike CreateClassByName.
    ''' </summary>
    Public Function GetClassTypeByTableName(ByVal psTableName As String) As Type
        Dim obj As Object = Nothing
        For Each ty As Type In Me.GetType().Assembly.GetTypes
            Dim info As FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
            Dim types() As Object = ty.GetCustomAttributes(GetType(FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo), False)
            If types.Length > 0 Then
                info = DirectCast(types(0), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo)
                If info IsNot Nothing Then
                    If info.TableName.ToLower = psTableName.ToLower Then
                        Return Type.GetType(Me.GetType().Namespace & "." & info.SingleClassName)
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Works like GetClassTypeByTableName, but resolves the attribute's CollectionClassName.
    ''' </summary>
    Public Function GetCollectionClassTypeByTableName(ByVal psTableName As String) As Type
        Dim obj As Object = Nothing
        For Each ty As Type In Me.GetType().Assembly.GetTypes
            Dim info As FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
            Dim types() As Object = ty.GetCustomAttributes(GetType(FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo), False)
            If types.Length > 0 Then
                info = DirectCast(types(0), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo)
                If info IsNot Nothing Then
                    If info.TableName.ToLower = psTableName.ToLower Then
                        Return Type.GetType(Me.GetType().Namespace & "." & info.CollectionClassName)
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Needs the full namespace-qualified name. It returns Nothing when this assembly has no such
    ''' type.
    ''' </summary>
    Public Shared Function GetTypeInfoByName(ByVal psTypeName As String) As Type
        Return GetType(CourtDataLayer).Assembly.GetType(psTypeName)
    End Function
    ''' <summary>
    ''' Forwards to the cGlobal of this instance's mode, so a multithreaded layer logs through its
    ''' own delegate.
    ''' </summary>
    Public Sub LogMessage(ByVal psMessage As String, ByVal pEx As Exception, Optional ByVal pErrorType As TraceEventType = TraceEventType.Error)
        Globals.LogMessage(psMessage, pEx, pErrorType, False)
    End Sub
    ''' <summary>
    ''' Logs to the database. 
    ''' </summary>
    ''' <param name="pEx">Exception you are logging</param>
    ''' <param name="psMessage">Message, if different than Exception Message</param>
    ''' <param name="pErrorType">Error Type, or log category</param>
    ''' <param name="psErrorSource">Where in our code it failed, or could not complete operation</param>
    ''' <param name="psErrorURL">Was it from a specific Webpage?</param>
    ''' <param name="psStackTrace">Stack trace of error, auto generated if pEx is given</param>
    ''' <param name="pErrorID">Optional: The error ID that can be displayed to the user to search the logs for this specific error</param>
    ''' <param name="pShownToUser">Whether the Error is being shown to the User or not (usually yes, but can be read into the system by the admin)</param>
    ''' <remarks></remarks>
    Public Sub LogExceptionToDatabase(ByVal pEx As Exception, Optional ByVal psMessage As String = "", Optional ByVal pErrorType As TraceEventType = TraceEventType.Critical, Optional ByVal psErrorSource As String = "", Optional ByVal psErrorURL As String = "", Optional ByVal psStackTrace As String = "", Optional ByVal pErrorID As String = "", Optional ByVal pShownToUser As Boolean = False)
        ' Writes one tblErrorLog row with parameters and server time from getdate(). Any exception
        ' is swallowed, including one from a missing current user, so a failed log never reaches
        ' the caller.
        Try
            Dim sSQL As String = "INSERT INTO tblErrorLog (ErrorType, ErrorText, ErrorSource, ErrorRequest, " & _
                "StackTrace, LoginHistoryID, CreateByUserID, CreateDate, ErrorID, ShownToUser) VALUES(@ErrorType, @ErrorText, " & _
                "@ErrorSource, @ErrorRequest, @StackTrace, @LoginHistoryID, @CreateByUserID, getdate(), @ErrorID, @ShownToUser)"
            Dim dbCmd As DbCommand = DataBase.GetCommand(sSQL)
            dbCmd.Parameters.Add(DataBase.Param("ErrorType", System.Enum.GetName(pErrorType.GetType, pErrorType)))

            If pEx IsNot Nothing Then
                Dim sErrorID As String = ElvaRo.[Shared].GetExceptionErrorCode(pEx)
                ' The full exception text comes first, then the caller's message. Without an
                ' exception, the message alone is stored, or "N/A" when it is empty.
                dbCmd.Parameters.Add(DataBase.Param("ErrorText", pEx.ToString & vbCrLf & psMessage))

            Else
                dbCmd.Parameters.Add(DataBase.Param("ErrorText", IIf(psMessage <> "", psMessage, "N/A").ToString))
            End If
            ' Blank source and stack trace are filled with the process command line and the stack
            ' at this call.
            If psErrorSource = "" Then
                psErrorSource = Environment.CommandLine
            End If
            If psStackTrace = "" Then
                psStackTrace = Environment.StackTrace
            End If
            dbCmd.Parameters.Add(DataBase.Param("ErrorSource", psErrorSource))
            ' LoginHistoryID is set by AddLoginHistoryEntry, which links each error row to the
            ' login session that raised it.
            dbCmd.Parameters.Add(DataBase.Param("LoginHistoryID", CurrentUser.LoginHistoryID))
            dbCmd.Parameters.Add(DataBase.Param("ErrorRequest", psErrorURL))
            dbCmd.Parameters.Add(DataBase.Param("StackTrace", psStackTrace))
            dbCmd.Parameters.Add(DataBase.Param("CreateByUserID", CurrentUser.PartyID))
            dbCmd.Parameters.Add(DataBase.Param("ErrorID", pErrorID))
            dbCmd.Parameters.Add(DataBase.Param("ShownToUser", pShownToUser))
            DataBase.ExecuteNonQuery(dbCmd)
        Catch ex As Exception
        End Try
    End Sub
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                '   dispose managed state (managed objects).
            End If

            If _Multithreaded Then
                If _ptgdbMT IsNot Nothing Then
                    _ptgdbMT.Dispose()
                End If
                _ptgdbMT = Nothing
            Else
                If _ptgdb IsNot Nothing Then
                    _ptgdb.Dispose()
                End If
                _ptgdb = Nothing
                If _Globals IsNot Nothing Then
                    _Globals.Disposing = True
                    _Globals.Dispose()
                End If
                _Globals = Nothing
                If _SecuritySharedMember IsNot Nothing Then
                    _SecuritySharedMember.Dispose()
                End If
                _SecuritySharedMember = Nothing
                _DLShared = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Looks up the current user's PartyID in this instance's Globals.PartyUsers and casts the
    ''' result.
    ''' </summary>
    Public Function GetCurrentUserClass() As cPartyUser
        Return CType(Globals.PartyUsers.Item(CurrentUserID), cPartyUser)
    End Function

#Region "Shared Utilities"
    ''' <summary>
    ''' Creates a unique key/hash for the Login Info Database Calls.
    ''' </summary>
    ''' <param name="piUserId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetValidationKey(ByVal piUserId As Integer) As String
        ' Hashes "PTGUSER", the user ID and the UTC day, month and year, joined with the Chr(250)
        ' character between the first parts. The key therefore changes each day of the database
        ' clock. Day, month and year are concatenated unpadded.
        Dim sHash As String = ""
        Dim dtDateValue As DateTime = CurrentDate().ToUniversalTime

        sHash = Encryption.GetMD5String("PTGUSER" & CStr(Chr(250)) & piUserId & CStr(Chr(250)) & CStr(dtDateValue.Day) & CStr(dtDateValue.Month) & CStr(dtDateValue.Year))
        Return sHash
    End Function

#End Region

#Region "Login Related Transactions"

    ''' <summary>
    ''' Returns every right with this role's permission, using 0 where the role has no tblRoleRight
    ''' row. The ON 1 = 1 join pairs the role with each right, and the second LEFT JOIN adds its
    ''' grants. An unknown role gives no rows. An empty tblRight gives one row with null right
    ''' columns.
    ''' </summary>
    Public Function LoadRoleRights(ByVal piRoleID As Integer) As FENRIZARights
        ' Read all rights for specified RoloID
        Dim data As New DataSet
        Try
            Dim tableNames() = {"tblRight"}
            Dim sSQL As String = "SELECT  tblRight.RightID, tblRight.RightName, tblRight.RightCategory, tblRight.RightType, tblRight.RightDescription, " & _
                "IsNull(tblRoleRight.RightPermission,0) As RightPermission, tblRole.RoleID, tblRole.RoleDescription, tblRole.RoleName, " & _
                "tblRole.Active As RoleActive  FROM tblRole WITH (NOLOCK)   left outer JOIN  tblRight WITH (NOLOCK) ON 1 = 1 " & _
                " LEFT OUTER JOIN  tblRoleRight WITH (NOLOCK) ON tblRight.rightID = tblRoleRight.RightID  AND tblRoleRight.RoleID = @RoleID " & _
                " WHERE tblRole.RoleID = @RoleID"
            Dim dbCommand As System.Data.Common.DbCommand = DataBase.GetCommand(sSQL)
            dbCommand.Parameters.Add(DataBase.Param("@RoleID", piRoleID))
            ' The result is loaded under the table name "tblRight", which is the name
            ' LoadFromDataset gets.
            DataBase.LoadDataSet(dbCommand, data, tableNames, False)

            Dim rights As New FENRIZARights
            rights.LoadFromDataset(data)
            LoadRoleRights = rights
        Catch ex As Exception
            Throw New ApplicationException("Error during load of RoleID " & piRoleID, ex)
        Finally
            data.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Uses the same shape as the ID overload, but selects the role by name and joins grants on
    ''' each matching role's own RoleID. Two roles with one name would give rows for both.
    ''' </summary>
    Public Function LoadRoleRights(ByVal psRoleName As String) As FENRIZARights
        ' Read all rights for specified RoloID
        Dim data As New DataSet
        Dim sSQL As String
        Try
            Dim tableNames() = {"tblRight"}
            sSQL = "SELECT  tblRight.RightID, tblRight.RightName, tblRole.Active As RoleActive, tblRight.RightCategory, tblRight.RightType, tblRight.RightDescription, " & _
                "IsNull(tblRoleRight.RightPermission,0) As RightPermission, tblRole.RoleID, tblRole.RoleDescription, tblRole.RoleName " & _
                " FROM tblRole WITH (NOLOCK)   left outer JOIN  tblRight WITH (NOLOCK) ON 1 = 1 " & _
                " LEFT OUTER JOIN  tblRoleRight WITH (NOLOCK) ON tblRight.rightID = tblRoleRight.RightID  AND tblRoleRight.RoleID = tblRole.RoleID " & _
                " WHERE tblRole.RoleName = @RoleName"
            Dim dbCommand As System.Data.Common.DbCommand = DataBase.GetCommand(sSQL)
            dbCommand.Parameters.Add(DataBase.Param("@RoleName", psRoleName))
            DataBase.LoadDataSet(dbCommand, data, tableNames, False)

            Dim rights As New FENRIZARights
            rights.LoadFromDataset(data)
            LoadRoleRights = rights
        Catch ex As Exception
            Throw New ApplicationException("Error during load of Role Name " & psRoleName & " - " & ex.Message, ex)
        Finally
            data.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads the party by login name and checks the password, unless bypassPassword or LDAP skips
    ''' the check. A match returns Security.GetUserInfo for the login; otherwise it returns Nothing.
    ''' With UserGUID 0 the stored password is compared as is. Otherwise blnIsPasswordEncrypted
    ''' picks between a direct comparison and a salted hash of psPassword using UserGUID as salt.
    ''' </summary>
    Public Function LoginUser(ByVal psUserLogin As String, ByVal psPassword As String, ByVal blnIsPasswordEncrypted As Boolean, ByVal bUseLDAP As Boolean, Optional ByVal bypassPassword As Boolean = False) As FENRIZAUser
        ' Changed to generate password hash and compare it against value stored against user login.
        Dim userpart As cPartyUser
        Dim rUser As FENRIZAUser = Nothing
        Dim passwordCorrect As Boolean = False
        Dim ldadWasValid As Boolean = False

        userpart = New cPartyUser(DataBase, Globals)


        userpart.LoadByUserLogin(psUserLogin)

        If Not userpart Is Nothing Then
            If userpart.ID > 0 Then
                'Valid User
                If Not bypassPassword Then
                    If userpart.UserGUID = 0 Then

                        'Special User
                        If psPassword = userpart.UserPassword Then
                            passwordCorrect = True
                        End If
                    Else


                        ' Standard User
                        ' Get hash value for this user, passing the psPassword given to us, and the userGuid as the salt.
                        If Not blnIsPasswordEncrypted Then 'Clear Text Password from legacy system
                            If psPassword = userpart.UserPassword Then
                                passwordCorrect = True
                            End If
                        Else
                            Dim tPW As New FENRIZA.Shared.Utilities.Password(psPassword, userpart.UserGUID)
                            If tPW.ComputeSaltedHash = userpart.UserPassword Then
                                passwordCorrect = True
                            End If
                        End If
                    End If
                    ' A second chance for UserGUID 0 users: both sides are trimmed, so "abc "
                    ' matches a stored "abc".
                    If Not passwordCorrect AndAlso userpart.UserGUID = 0 Then
                        passwordCorrect = (userpart.UserPassword.Trim = psPassword.Trim)
                    End If
                Else
                    passwordCorrect = True
                End If
            End If
        End If
        If Not userpart Is Nothing AndAlso userpart.ID > 0 AndAlso bUseLDAP Then
            ' The LDAP flag skips the password check here, but a login name with no user still fails.
            passwordCorrect = True
        End If
        If passwordCorrect AndAlso Not userpart Is Nothing Then
            ' The user returned comes from Security, not from userpart, which is disposed just
            ' below.
            rUser = Security.GetUserInfo(psUserLogin, True, 0)
        Else
            rUser = Nothing
        End If
        If Not userpart Is Nothing Then
            userpart.Dispose()
            userpart = Nothing
        End If

        Return rUser
    End Function
    ''' <summary>
    ''' All three ValidateUserInfo overloads hand off to this instance's Security, so the mode
    ''' decides which security state gets the result.
    ''' </summary>
    Public Function ValidateUserInfo(ByVal pUserName As String, ByVal pPassword As String, ByRef pDataLayer As CourtDataLayer, Optional ByVal pbSetCurrentUser As Boolean = True, Optional ByVal pbUseLDAP As Boolean = False) As FENRIZAUser
        Dim u As FENRIZAUser
        u = Security.ValidateUserInfo(pUserName, pPassword, pbSetCurrentUser, pbUseLDAP)
        Return u
    End Function
    Public Function ValidateUserInfo(ByVal pUserName As String, ByVal pPassword As String, Optional ByVal pbSetCurrentUser As Boolean = True, Optional ByVal pbUseLDAP As Boolean = False) As FENRIZAUser
        Return Security.ValidateUserInfo(pUserName, pPassword, pbSetCurrentUser, pbUseLDAP)
    End Function

    Public Function ValidateUserInfo(ByVal pUserID As Integer) As FENRIZAUser
        Return Security.ValidateUserInfo(pUserID)

    End Function
    ''' <summary>
    ''' Both the security and database copies of the current user are cleared, so neither keeps the
    ''' old identity.
    ''' </summary>
    Public Sub InvalidateUserInfo(ByRef pDataLayer As CourtDataLayer)

        Security.CurrentUser = Nothing
        DataBase.CurrentUser = Nothing

    End Sub

    Public Sub InvalidateUserInfo()

        Security.CurrentUser = Nothing
        DataBase.CurrentUser = Nothing

    End Sub

    ''' <summary>
    ''' The count is incremented inside the UPDATE, so concurrent logins each add one. The login
    ''' time comes from the database server.
    ''' </summary>
    Public Sub UpdateLoginCounter(ByVal pPartyID As Integer, ByVal psIPOrHostAddress As String)
        Dim sSQL As String
        sSQL = "UPDATE tblParty SET UserLoginCount = UserLoginCount + 1 , UserLastLogin = getdate() WHERE PartyID = @PartyID"
        Dim dbc As DbCommand = DataBase.GetCommand(sSQL)
        psIPOrHostAddress = Left(psIPOrHostAddress.Trim, 40).Trim
        dbc.Parameters.Add(DataBase.Param("PartyID", pPartyID))
        DataBase.ExecuteNonQuery(dbc)
    End Sub

    ''' <summary>
    ''' Saves one login-history row, marked failed when pUser is Nothing. Its ID is stored on
    ''' CurrentUser, where LogExceptionToDatabase picks it up. A Nothing psHostAddress or
    ''' psVersionInfo throws at Trim.
    ''' </summary>
    Public Sub AddLoginHistoryEntry(ByVal pUserID As Integer, ByVal pUser As FENRIZAUser, ByVal psHostAddress As String, ByVal psVersionInfo As String)


        Using lh As cLoginHistories = New cLoginHistories(DataBase, Globals)
            Using loginhist As cLoginHistory = lh.CreateNew
                loginhist.UserId = pUserID
                ' Host and source are cut to the column's MaxLength from FieldAttributes, so the
                ' save does not overflow the field.
                loginhist.HostAddress = Left(psHostAddress.Trim, loginhist.FieldAttributes("HostAddress").MaxLength).Trim
                If Not pUser Is Nothing Then
                    loginhist.LoginFailed = False
                Else
                    loginhist.LoginFailed = True
                End If
                loginhist.LoginSource = Left(psVersionInfo.Trim, loginhist.FieldAttributes("LoginSource").MaxLength).Trim
                loginhist.NeedsAudit = False
                loginhist.Save()
                CurrentUser.LoginHistoryID = loginhist.ID
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Loads every active-case entry the user created and marks each one deleted. The single Save
    ''' at the end writes all the deletions.
    ''' </summary>
    Public Sub ClearUserActiveCaseEntries(ByVal pUserID As Integer)
        Using UACs As New cUserActiveCases(DataBase, Globals)
            UACs.LoadByCreateByUserID(pUserID)
            For Each uac As cUserActiveCase In UACs
                uac.Delete(False)
            Next
            UACs.Save()
        End Using
    End Sub
    ''' <summary>
    ''' Caches the current user's cPartyUser from the thread's GlobalsShared, even on a
    ''' multithreaded layer. The cache is reloaded when the current PartyID no longer matches.
    ''' </summary>
    Private _currentUserObject As cPartyUser = Nothing
    Public ReadOnly Property CurrentUserObject() As cPartyUser
        Get
            If _currentUserObject Is Nothing Then
                _currentUserObject = GlobalsShared.PartyUsers.Item(CurrentUser.PartyID)
            ElseIf _currentUserObject.PartyID <> CurrentUser.PartyID Then
                _currentUserObject = GlobalsShared.PartyUsers.Item(CurrentUser.PartyID)
            End If
            Return _currentUserObject
        End Get
    End Property

    ''' <summary>
    ''' Returns False when either value is blank after trimming. Otherwise only the password is
    ''' tested against Settings.PasswordRegEx. IsMatch succeeds on a match anywhere in the password
    ''' unless the pattern is anchored. Or evaluates both sides, so a Nothing argument throws.
    ''' </summary>
    Public Function PassedRegexLogin(ByVal psUsername As String, ByVal psPassword As String) As Boolean
        If psUsername.Trim.Length = 0 Or psPassword.Trim.Length = 0 Then
            Return False
        End If
        Return Regex.IsMatch(psPassword, Settings.PasswordRegEx)
    End Function
#End Region

End Class
#End Region
