Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Further columns of tblJailBooking (release, staging and processing state) and its tblJailBookingParty child rows, in the style of the other cBaseJailBooking pieces.
''' </summary>
Partial Public MustInherit Class cBaseJailBooking

    ''' <summary>
    ''' String columns start as String.Empty rather than Nothing, so a fresh row's getters return
    ''' "". Because VB treats Nothing and "" as equal, assigning Nothing to a fresh row is no change
    ''' and leaves the field at "".
    ''' </summary>
    Protected _RawImportData As String = String.Empty
    Protected _UpdateType As String = String.Empty
    ''' <summary>
    ''' ReadyToProcess starts at 0, and its setter accepts any Int32 with no range check.
    ''' </summary>
    Protected _ReadyToProcess As Integer = 0
    Protected _UnableToProcessReason As String = String.Empty
    ''' <summary>
    ''' Date.MinValue marks a release date that was never set. Assigning Date.MinValue to a fresh
    ''' row is therefore no change and raises nothing.
    ''' </summary>
    Protected _ReleaseDate As Date = Date.MinValue
    Protected _ReleasedBy As String = String.Empty
    Protected _InmateStatus As String = String.Empty
    Protected _ReleaseReason As String = String.Empty
    Protected _ReleasedToWhom As String = String.Empty
    Protected _RefNumber As String = String.Empty

    ''' <summary>Event fired when the value in the "RawImportData" field changes.</summary>
    Public Event RawImportDataChanged As System.EventHandler

    ''' <summary>
    ''' The 255 limit applies to the raw value. Unlike the trimming setters elsewhere in this class
    ''' family, these string setters store exactly what they are given.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="RawImportData", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RawImportData")> _
    Public Overridable Property RawImportData() As String
        Get
            Return _RawImportData
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal. Swapping one for the other
            ' never counts as a change, and the field keeps whichever it already held.
            If _RawImportData <> Value Then
                ' The throw comes before ValueChanged and the assignment, so a 256-character value
                ' leaves the field and the tracked changes untouched. Called in a setter,
                ' GetCurrentMethod gives the accessor name, set_RawImportData.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged must run before the field is overwritten, because the old value it
                ' receives is read from the field.
                Me.ValueChanged("RawImportData", _RawImportData, Value)
                ' No trim or null coalescing happens here. Assigning Nothing over "abc" stores
                ' Nothing, and the getter then returns Nothing, not "".
                _RawImportData = Value
                ' _bSuppressDirty only skips the per-property event. ValueChanged has already run
                ' and the field is already assigned.
                If Not Me._bSuppressDirty Then
                    RaiseEvent RawImportDataChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "UpdateType" field changes.</summary>
    Public Event UpdateTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="UpdateType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateType")> _
    Public Overridable Property UpdateType() As String
        Get
            Return _UpdateType
        End Get
        Set(ByVal Value As String)
            ' The same rules as RawImportData apply. Nothing equals "", the 255 limit is checked
            ' before storing, and the value is stored untrimmed.
            If _UpdateType <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("UpdateType", _UpdateType, Value)
                ' Trailing spaces are kept, so "A " and "A" are different values and switching
                ' between them records a change.
                _UpdateType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent UpdateTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReadyToProcess" field changes.</summary>
    Public Event ReadyToProcessChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ReadyToProcess", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReadyToProcess")> _
    Public Overridable Property ReadyToProcess() As Integer
        Get
            Return _ReadyToProcess
        End Get
        Set(ByVal Value As Integer)
            ' Only the inequality guard applies, so zero and negative values are stored like any
            ' other.
            If _ReadyToProcess <> Value Then
                Me.ValueChanged("ReadyToProcess", _ReadyToProcess, Value)
                _ReadyToProcess = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReadyToProcessChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "UnableToProcessReason" field changes.</summary>
    Public Event UnableToProcessReasonChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="UnableToProcessReason", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UnableToProcessReason")> _
    Public Overridable Property UnableToProcessReason() As String
        Get
            Return _UnableToProcessReason
        End Get
        Set(ByVal Value As String)
            ' A reason longer than 255 characters throws here and is not cut down to fit.
            If _UnableToProcessReason <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("UnableToProcessReason", _UnableToProcessReason, Value)
                _UnableToProcessReason = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent UnableToProcessReasonChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReleaseDate" field changes.</summary>
    Public Event ReleaseDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="ReleaseDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReleaseDate")> _
    Public Overridable Property ReleaseDate() As Date
        Get
            Return _ReleaseDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares the full value including time. The same day with a
            ' different time counts as a change.
            If _ReleaseDate <> Value Then
                Me.ValueChanged("ReleaseDate", _ReleaseDate, Value)
                _ReleaseDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReleaseDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReleasedBy" field changes.</summary>
    Public Event ReleasedByChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ReleasedBy", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReleasedBy")> _
    Public Overridable Property ReleasedBy() As String
        Get
            Return _ReleasedBy
        End Get
        Set(ByVal Value As String)
            ' The same guard, length check and untrimmed store as the other string columns in this
            ' file.
            If _ReleasedBy <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ReleasedBy", _ReleasedBy, Value)
                _ReleasedBy = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReleasedByChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InmateStatus" field changes.</summary>
    Public Event InmateStatusChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="InmateStatus", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InmateStatus")> _
    Public Overridable Property InmateStatus() As String
        Get
            Return _InmateStatus
        End Get
        Set(ByVal Value As String)
            ' Nothing here restricts InmateStatus to a set of values. Any text of up to 255
            ' characters is accepted.
            If _InmateStatus <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("InmateStatus", _InmateStatus, Value)
                _InmateStatus = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InmateStatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReleaseReason" field changes.</summary>
    Public Event ReleaseReasonChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ReleaseReason", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReleaseReason")> _
    Public Overridable Property ReleaseReason() As String
        Get
            Return _ReleaseReason
        End Get
        Set(ByVal Value As String)
            ' The same untrimmed 255-character rule applies to ReleaseReason.
            If _ReleaseReason <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ReleaseReason", _ReleaseReason, Value)
                _ReleaseReason = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReleaseReasonChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ReleasedToWhom" field changes.</summary>
    Public Event ReleasedToWhomChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ReleasedToWhom", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReleasedToWhom")> _
    Public Overridable Property ReleasedToWhom() As String
        Get
            Return _ReleasedToWhom
        End Get
        Set(ByVal Value As String)
            ' The same untrimmed 255-character rule applies to ReleasedToWhom.
            If _ReleasedToWhom <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ReleasedToWhom", _ReleasedToWhom, Value)
                _ReleasedToWhom = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ReleasedToWhomChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RefNumber" field changes.</summary>
    Public Event RefNumberChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="RefNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RefNumber")> _
    Public Overridable Property RefNumber() As String
        Get
            Return _RefNumber
        End Get
        Set(ByVal Value As String)
            ' The same guard and untrimmed 255-character rule apply to RefNumber.
            If _RefNumber <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("RefNumber", _RefNumber, Value)
                ' This setter stores the raw value, matching the others in this file.
                _RefNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RefNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This field caches the child collection. Nothing means it has not been built yet, or that the
    ''' last load failed.
    ''' </summary>
    Protected _FKT_JailBookingPartys As cJailBookingPartys = Nothing

    ''' <summary>
    ''' The attribute links tblJailBookingParty.JailBookingID to this table's JailBookingID. The
    ''' getter below builds its own query from that pair.
    ''' </summary>
    <ForeignKeyTable("tblJailBookingParty", "JailBookingID", "tblJailBooking", "JailBookingID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose JailBookingID is this row's JailBookingID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property JailBookingPartys() As cJailBookingPartys
        Get
            ' The collection is built and loaded only on first access. Later reads return the
            ' cached instance, even if JailBookingID has since changed.
            If _FKT_JailBookingPartys Is Nothing Then
                _FKT_JailBookingPartys = New cJailBookingPartys(_DB_, _GlobalClass)
                ' When ID is zero or negative, no query is run. The collection stays empty but is
                ' still cached, parented and initialised below.
                If Me.ID > 0 Then
                    ' Only the field list and table name come from the collection and are
                    ' concatenated into the SQL. The key value goes in as a parameter. WITH
                    ' (NOLOCK) reads without taking shared locks, so rows from uncommitted
                    ' transactions can appear.
                    Dim strCommandText As String = "SELECT " + _FKT_JailBookingPartys.GetCSVListofDBFields() + " FROM " + _FKT_JailBookingPartys.GetTableName() + " WITH (NOLOCK) WHERE JailBookingID = @JailBookingID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    ' The filter value is _JailBookingID, while the guard above tests Me.ID.
                    dbCmd.Parameters.Add(MyBase._DB.Param("@JailBookingID", _JailBookingID))
                    Try
                        ' Load fills the new collection from the command's results.
                        _FKT_JailBookingPartys.Load(dbCmd)
                    Catch
                        ' Clearing the cache before rethrowing means the next access builds a
                        ' fresh collection and retries the query, instead of returning a
                        ' half-loaded one.
                        _FKT_JailBookingPartys = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeded or threw.
                        dbCmd.Dispose()
                    End Try
                End If
                ' ParentItem is set only once, when the collection is first created, because this
                ' whole block is skipped after that.
                _FKT_JailBookingPartys.ParentItem = Me
                ' InitChildClass also runs once per cached collection, after ParentItem is set. On
                ' the failure path it is never reached, because the exception has already left the
                ' getter.
                InitChildClass(_FKT_JailBookingPartys)
            End If
            ' Each access after the first returns this same cached instance without touching the
            ' database.
            Return _FKT_JailBookingPartys
        End Get
    End Property

End Class
