' Holds the driver's-licence modification, mandate and probation-end columns of a case-charge
' sentence row, plus four child collections keyed by CaseChargeSentenceID. Each column setter runs
' in the same order: compare with the stored value, pass the old and new values to ValueChanged,
' store, then raise the matching Changed event unless _bSuppressDirty is set. Each child property
' loads its rows lazily on first read, caches the collection, and links it back to this item
' before handing it out. Dispose clears those cached collections along with _GlobalClass.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.ComponentModel

''' <summary>Individual Row Class for the tblCaseChargeSentence Table</summary>
''' <remarks>The implementing class for this Abstract Base Class is cCaseChargeSentence</remarks>
Partial Public MustInherit Class cBaseCaseChargeSentence
  Inherits FENRIZABaseClassItem

#Region " Generated from the Module GenerateClassLevelVariables for the Table tblCaseChargeSentence "

#Region " Private vars for properties "
#End Region

#Region " Properties "
  <Description("start of modified DL suspension"), _
  Category("Database Fields"), _
  DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="start of modified DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLModifySuspensionStartDate")> _
  Public Overridable Property DLModifySuspensionStartDate() As DateTime
    Get
      Return _DLModifySuspensionStartDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime is a value type, so `<>` compares the tick counts and ignores Kind; assigning the
      ' value already held does nothing at all, and ValueChanged sees the old value because the
      ' field is overwritten only after it.
      If _DLModifySuspensionStartDate <> Value Then
        ValueChanged("DLModifySuspensionStartDate", _DLModifySuspensionStartDate, Value)
        _DLModifySuspensionStartDate = Value
        ' While _bSuppressDirty is True only the event is skipped; the stored value and the
        ' ValueChanged call above still happen.
        If Not _bSuppressDirty Then RaiseEvent DLModifySuspensionStartDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Description("End of modified DL suspension"), _
  Category("Database Fields"), _
  DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End of modified DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLModifySuspensionEndDate")> _
  Public Overridable Property DLModifySuspensionEndDate() As DateTime
    Get
      Return _DLModifySuspensionEndDate
    End Get
    Set(ByVal Value As DateTime)
      ' No rule ties this value to DLModifySuspensionStartDate; an end date earlier than the start
      ' is stored as given.
      If _DLModifySuspensionEndDate <> Value Then
        ValueChanged("DLModifySuspensionEndDate", _DLModifySuspensionEndDate, Value)
        _DLModifySuspensionEndDate = Value
        If Not _bSuppressDirty Then RaiseEvent DLModifySuspensionEndDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Description("Code from tblLookup where Lookupgroup = DLModificationCode"), _
  Category("Database Fields"), _
  DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup where Lookupgroup = DLModificationCode", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLModificationCode")> _
  Public Overridable Property DLModificationCode() As String
    Get
      Return _DLModificationCode
    End Get
    Set(ByVal Value As String)
      ' `<>` treats Nothing and "" as equal, so switching between them is not a change. A
      ' Nothing value that passes this test is stored as an empty string.
      If _DLModificationCode <> Value Then
        If Value Is Nothing Then Value = String.Empty
        ' The length test runs on the untrimmed text, before Trim is applied at the store: a
        ' 48-character code with three trailing spaces (51 characters) throws even though its
        ' trimmed form would fit in 50.
        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End If
        ' ValueChanged gets the incoming text untrimmed while the field keeps the trimmed form, so
        ' assigning "ABC " over a stored "ABC" passes the `<>` test, reports a change and raises
        ' the event, yet leaves the field as "ABC".
        ValueChanged("DLModificationCode", _DLModificationCode, Value)
        _DLModificationCode = Value.Trim
        If Not _bSuppressDirty Then RaiseEvent DLModificationCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Description("NO FIELD DESCRIPTION IN DATABASE"), _
  Category("Database Fields"), _
  DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MandateDate"), _
  Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
  Public Overridable Property MandateDate() As DateTime
    Get
      Return _MandateDate
    End Get
    Set(ByVal Value As DateTime)
      ' Although the attributes mark this column obsolete, its setter keeps the same compare,
      ' report, store, notify order as the other date columns.
      If _MandateDate <> Value Then
        ValueChanged("MandateDate", _MandateDate, Value)
        _MandateDate = Value
        If Not _bSuppressDirty Then RaiseEvent MandateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <Description("Probation End Date"), _
  Category("Database Fields"), _
  DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Probation End Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProbationEndDate")> _
  Public Overridable Property ProbationEndDate() As DateTime
    Get
      Return _ProbationEndDate
    End Get
    Set(ByVal Value As DateTime)
      ' Like the other date setters there is no range check; any DateTime, including the type's
      ' default, is stored as given.
      If _ProbationEndDate <> Value Then
        ValueChanged("ProbationEndDate", _ProbationEndDate, Value)
        _ProbationEndDate = Value
        If Not _bSuppressDirty Then RaiseEvent ProbationEndDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

#End Region

#Region " Generated from Module FK_ChildTableCodeForBaseItemClassTemplate "

#Region " Child Classes "

  <Description("Returns a Collection of rows from dbo.tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on values of CaseChargeSentenceID "), _
  Category("ForeignKeyChildProperty"), _
  ForeignKeyTable("tblCaseChargeSentenceProbationCondition", "CaseChargeSentenceID", "tblCaseChargeSentence", "CaseChargeSentenceID", CascadeSave:=True)> _
  Public Overridable ReadOnly Property CaseChargeSentenceProbationConditions() As cCaseChargeSentenceProbationConditions ' tblCaseChargeSentenceProbationCondition cCaseChargeSentenceProbationCondition
    Get
      ' The collection is built once and cached in the field; later reads return the same instance
      ' with no further query until Dispose clears it.
      If _FKT_CaseChargeSentenceProbationConditions Is Nothing Then
        _FKT_CaseChargeSentenceProbationConditions = New cCaseChargeSentenceProbationConditions(_DB_, _GlobalClass)
        ' An item whose ID is not positive gets an empty collection with no query run; it holds
        ' only rows later added to it.
        If Me.ID > 0 Then
          ' Column list and table name come from the child collection itself and the key is bound
          ' as a parameter rather than spliced into the text; WITH (NOLOCK) is the SQL Server hint
          ' to read without taking shared locks.
          Dim sSQL As String = "SELECT " & _FKT_CaseChargeSentenceProbationConditions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceProbationConditions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
          Dim Command As DbCommand = _DB.GetCommand(sSQL)
          Command.Parameters.Add(_DB.Param("@CaseChargeSentenceID", Me.CaseChargeSentenceID))
          Try
            _FKT_CaseChargeSentenceProbationConditions.Load(Command)
          Catch
            ' On a failed load the field is reset to Nothing before rethrowing, so a half-filled
            ' collection is never cached and the next read runs the query again.
            _FKT_CaseChargeSentenceProbationConditions = Nothing
            Throw
          Finally
            ' Finally disposes the command whether Load succeeded or threw.
            Command.Dispose()
          End Try
        End If
        ' The parent links and InitChildClass run on both paths, loaded or empty, but only on the
        ' first read, because later reads skip this whole block.
        _FKT_CaseChargeSentenceProbationConditions.ParentItem = Me
        _FKT_CaseChargeSentenceProbationConditions.ParentCaseChargeSentence = Me
        InitChildClass(_FKT_CaseChargeSentenceProbationConditions)
      End If
      Return _FKT_CaseChargeSentenceProbationConditions
    End Get
  End Property

  <Description("Returns a Collection of rows from dbo.tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on values of CaseChargeSentenceID "), _
  Category("ForeignKeyChildProperty"), _
  ForeignKeyTable("tblCaseChargeSentenceSentenceProvision", "CaseChargeSentenceID", "tblCaseChargeSentence", "CaseChargeSentenceID", CascadeSave:=True)> _
  Public Overridable ReadOnly Property CaseChargeSentenceSentenceProvisions() As cCaseChargeSentenceSentenceProvisions ' tblCaseChargeSentenceSentenceProvision cCaseChargeSentenceSentenceProvision
    Get
      ' Same lazy, cached load as CaseChargeSentenceProbationConditions, with the same
      ' reset-and-rethrow on failure, against the sentence provision child table.
      If _FKT_CaseChargeSentenceSentenceProvisions Is Nothing Then
        _FKT_CaseChargeSentenceSentenceProvisions = New cCaseChargeSentenceSentenceProvisions(_DB_, _GlobalClass)
        If Me.ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_CaseChargeSentenceSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
          Dim Command As DbCommand = _DB.GetCommand(sSQL)
          Command.Parameters.Add(_DB.Param("@CaseChargeSentenceID", Me.CaseChargeSentenceID))
          Try
            _FKT_CaseChargeSentenceSentenceProvisions.Load(Command)
          Catch
            _FKT_CaseChargeSentenceSentenceProvisions = Nothing
            Throw
          Finally
            Command.Dispose()
          End Try
        End If
        _FKT_CaseChargeSentenceSentenceProvisions.ParentItem = Me
        _FKT_CaseChargeSentenceSentenceProvisions.ParentCaseChargeSentence = Me
        InitChildClass(_FKT_CaseChargeSentenceSentenceProvisions)
      End If
      Return _FKT_CaseChargeSentenceSentenceProvisions
    End Get
  End Property

  <Description("Returns a Collection of rows from dbo.tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on values of CaseChargeSentenceID "), _
  Category("ForeignKeyChildProperty"), _
  ForeignKeyTable("tblCaseChargeSentenceSentenceStatus", "CaseChargeSentenceID", "tblCaseChargeSentence", "CaseChargeSentenceID", CascadeSave:=True)> _
  Public Overridable ReadOnly Property CaseChargeSentenceSentenceStatuses() As cCaseChargeSentenceSentenceStatuses ' tblCaseChargeSentenceSentenceStatus cCaseChargeSentenceSentenceStatus
    Get
      ' Same lazy, cached load pattern, filling the sentence status collection from its own table
      ' and column list.
      If _FKT_CaseChargeSentenceSentenceStatuses Is Nothing Then
        _FKT_CaseChargeSentenceSentenceStatuses = New cCaseChargeSentenceSentenceStatuses(_DB_, _GlobalClass)
        If Me.ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_CaseChargeSentenceSentenceStatuses.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceSentenceStatuses.GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
          Dim Command As DbCommand = _DB.GetCommand(sSQL)
          Command.Parameters.Add(_DB.Param("@CaseChargeSentenceID", Me.CaseChargeSentenceID))
          Try
            _FKT_CaseChargeSentenceSentenceStatuses.Load(Command)
          Catch
            _FKT_CaseChargeSentenceSentenceStatuses = Nothing
            Throw
          Finally
            Command.Dispose()
          End Try
        End If
        _FKT_CaseChargeSentenceSentenceStatuses.ParentItem = Me
        _FKT_CaseChargeSentenceSentenceStatuses.ParentCaseChargeSentence = Me
        InitChildClass(_FKT_CaseChargeSentenceSentenceStatuses)
      End If
      Return _FKT_CaseChargeSentenceSentenceStatuses
    End Get
  End Property

  <Description("Returns a Collection of rows from dbo.tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on values of CaseChargeSentenceID "), _
  Category("ForeignKeyChildProperty"), _
  ForeignKeyTable("tblCaseChargeSentenceSpecialSentenceProvision", "CaseChargeSentenceID", "tblCaseChargeSentence", "CaseChargeSentenceID", CascadeSave:=True)> _
  Public Overridable ReadOnly Property CaseChargeSentenceSpecialSentenceProvisions() As cCaseChargeSentenceSpecialSentenceProvisions ' tblCaseChargeSentenceSpecialSentenceProvision cCaseChargeSentenceSpecialSentenceProvision
    Get
      ' Same lazy, cached load pattern for the special sentence provision collection; a failed
      ' load leaves the field Nothing so the next read retries.
      If _FKT_CaseChargeSentenceSpecialSentenceProvisions Is Nothing Then
        _FKT_CaseChargeSentenceSpecialSentenceProvisions = New cCaseChargeSentenceSpecialSentenceProvisions(_DB_, _GlobalClass)
        If Me.ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_CaseChargeSentenceSpecialSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceSpecialSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
          Dim Command As DbCommand = _DB.GetCommand(sSQL)
          Command.Parameters.Add(_DB.Param("@CaseChargeSentenceID", Me.CaseChargeSentenceID))
          Try
            _FKT_CaseChargeSentenceSpecialSentenceProvisions.Load(Command)
          Catch
            _FKT_CaseChargeSentenceSpecialSentenceProvisions = Nothing
            Throw
          Finally
            Command.Dispose()
          End Try
        End If
        _FKT_CaseChargeSentenceSpecialSentenceProvisions.ParentItem = Me
        _FKT_CaseChargeSentenceSpecialSentenceProvisions.ParentCaseChargeSentence = Me
        InitChildClass(_FKT_CaseChargeSentenceSpecialSentenceProvisions)
      End If
      Return _FKT_CaseChargeSentenceSpecialSentenceProvisions
    End Get
  End Property

#End Region

#End Region

  ''' <summary>
  ''' Base disposal runs first, then the cached child collections and _GlobalClass are dropped, so
  ''' reading any child property afterwards would build and query a fresh collection.
  ''' </summary>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKT_CaseChargeSentenceProbationConditions = Nothing
    _FKT_CaseChargeSentenceSentenceProvisions = Nothing
    _FKT_CaseChargeSentenceSentenceStatuses = Nothing
    _FKT_CaseChargeSentenceSpecialSentenceProvisions = Nothing ' tblCaseChargeSentenceSpecialSentenceProvision cCaseChargeSentenceSpecialSentenceProvision
    _GlobalClass = Nothing
  End Sub

End Class ' End Class cBaseCaseChargeSentence
