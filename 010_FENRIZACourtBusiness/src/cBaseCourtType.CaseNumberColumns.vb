' Holds the database-column properties of a court type record that control how new cases are
' numbered, styled and given default parties, and declares change events for several further
' fields. Every setter follows the same sequence. It returns early if the new value equals the
' current one, and it rejects strings longer than the column size. It then reports the old and new
' values to ValueChanged, stores the value (trimmed for strings), and raises the matching Changed
' event unless _bSuppressDirty is set. ValueChanged runs whether or not _bSuppressDirty is set, so
' suppression only silences the events. The DBColumn attributes give each property's column name,
' database type, size and default in tblCourtType.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports ElvaRo

Partial Public MustInherit Class cBaseCourtType
  Inherits FENRIZABaseClassItem

#Region " Auto-Generated Events "
  ''' <summary>
  ''' These change events follow the same PropertyName plus "Changed" naming as the events raised by
  ''' the setters below, which pass Me as the sender and EventArgs.Empty as the arguments.
  ''' </summary>
  <Description("Event fired when the value in the ""AllowCloseCaseWithUndisposedCharges"" property changes."), Category("Field Change Events")> _
  Public Event AllowCloseCaseWithUndisposedChargesChanged As EventHandler

  <Description("Event fired when the value in the ""CCOCSubType"" property changes."), Category("Field Change Events")> _
Public Event CCOCSubTypeChanged As EventHandler

  <Description("Event fired when the value in the ""Application"" property changes."), Category("Field Change Events")> _
Public Event ApplicationChanged As EventHandler

  <Description("Event fired when the value in the ""AllowEFileNew"" property changes."), Category("Field Change Events")> _
Public Event AllowEFileNewChanged As EventHandler

  <Description("Event fired when the value in the ""CourtID"" property changes."), Category("Field Change Events")> _
Public Event CourtIDChanged As EventHandler

  <Description("Event fired when the value in the ""ProSePartyID"" property changes."), Category("Field Change Events")> _
Public Event ProSePartyIDChanged As EventHandler

  <Description("Event fired when the value in the ""DefaultToProSe"" property changes."), Category("Field Change Events")> _
Public Event DefaultToProSeChanged As EventHandler

  <Description("Event fired when the value in the ""CreateGarnishmentCheckWhenPaymentIsMade"" property changes."), Category("Field Change Events")> _
Public Event CreateGarnishmentCheckWhenPaymentIsMadeChanged As EventHandler

  <Description("Event fired when the value in the ""ExhibitIDFormat"" property changes."), Category("Field Change Events")> _
Public Event ExhibitIDFormatChanged As EventHandler

#End Region

#Region " Auto-Generated Class Properties "


  ''' <summary>
  ''' Identity key of the record. Unlike the string columns it has no length check. Changing it also
  ''' drops the cached auto-disposition data that belongs to the previous key.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblCourtType.", MaxLength:=4, _
                                          DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
  <Description("Primary key/identity ID field for tblCourtType."), Category("Database Fields")> _
  Public Overridable Property CourtTypeID() As Integer
    Get
      Return _CourtTypeID
    End Get
    Set(ByVal Value As Integer)
      '---- Refresh our ID values when this is changed.
      If _CourtTypeID <> Value Then
        ' The cache is cleared before the new ID is stored, so no auto-disposition object loaded
        ' for the old ID stays attached to this instance after the key changes.
        _FKT_AutoDispositions = Nothing

        ' In every setter ValueChanged is called before the backing field is assigned, so during
        ' that call the field still holds the old value, which is also passed as the second
        ' argument.
        ValueChanged("CourtTypeID", _CourtTypeID, Value)
        _CourtTypeID = Value

        ' When _bSuppressDirty is True the change has already been passed to ValueChanged, but no
        ' event is raised, so subscribers are not told about it.
        If Not _bSuppressDirty Then _
          RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The equality test uses the untrimmed input. Setting "CF " while "CF" is stored counts as a
  ''' change: ValueChanged sees "CF" to "CF ", the event fires, and the field ends up as "CF" again.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Court Type this case belongs to, i.e. CF – Criminal Felony, MM – Misdemeanor, CA – Circuit Civil, etc.", MaxLength:=50, _
                                          DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtType")> _
  <Description("Court Type this case belongs to, i.e. CF – Criminal Felony, MM – Misdemeanor, CA – Circuit Civil, etc."), Category("Database Fields")> _
  Public Overridable Property CourtType() As String
    Get
      Return _CourtType
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing and an empty string as equal, so assigning Nothing
      ' while the field is empty is skipped entirely.
      If _CourtType <> Value Then
        ' The 50-character limit is checked against the raw input before Trim, so leading and
        ' trailing spaces count toward it.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("CourtType", _CourtType, Value)
        ' Only the stored copy is trimmed; ValueChanged above received the untrimmed Value.
        _CourtType = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent CourtTypeChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Free-text description with the same compare, length check, trim and event pattern as
  ''' CourtType, limited to 255 characters.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Court type description.", MaxLength:=255, _
                                          DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtTypeDescription")> _
  <Description("Court type description."), Category("Database Fields")> _
  Public Overridable Property CourtTypeDescription() As String
    Get
      Return _CourtTypeDescription
    End Get
    Set(ByVal Value As String)
      If _CourtTypeDescription <> Value Then
        If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("CourtTypeDescription", _CourtTypeDescription, Value)
        _CourtTypeDescription = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent CourtTypeDescriptionChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The column is fixed-length char(2). Because the length check comes before Trim, "AB " (3
  ''' characters) throws MaxLengthExceededException even though the trimmed "AB" would fit.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiStringFixedLength, PrimaryKey:=False, Description:="UCN Court Type code (Usually identical to CourtType)", MaxLength:=2, _
                                          DefaultValue:="", NativeType:="char", OBTS:=False, ColumnName:="UCNCourtType")> _
  <Description("UCN Court Type code (Usually identical to CourtType)"), Category("Database Fields")> _
  Public Overridable Property UCNCourtType() As String
    Get
      Return _UCNCourtType
    End Get
    Set(ByVal Value As String)
      If _UCNCourtType <> Value Then
        If Value.Length > 2 Then Throw New MaxLengthExceededException(Value, 2, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("UCNCourtType", _UCNCourtType, Value)
        _UCNCourtType = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent UCNCourtTypeChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer link to tblSequenceNumber. The setter stores any value, including 0 (the column
  ''' default), and does not check that a matching sequence row exists.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblSequenceNumber via the SequenceNumberID Field", MaxLength:=4, _
                                          DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumberID")> _
  <Description("Link to tblSequenceNumber via the SequenceNumberID Field"), Category("Database Fields")> _
  Public Overridable Property SequenceNumberID() As Integer
    Get
      Return _SequenceNumberID
    End Get
    Set(ByVal Value As Integer)
      If _SequenceNumberID <> Value Then
        ValueChanged("SequenceNumberID", _SequenceNumberID, Value)
        _SequenceNumberID = Value

        If Not _bSuppressDirty Then _
          RaiseEvent SequenceNumberIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Format text for building case numbers. The setter only enforces the 1500-character limit and
  ''' trims the text; it does not parse or validate the format.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to case numbers when creating a new case.", MaxLength:=1500, _
                                          DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumberFormat")> _
  <Description("Format to apply to case numbers when creating a new case."), Category("Database Fields")> _
  Public Overridable Property CaseNumberFormat() As String
    Get
      Return _CaseNumberFormat
    End Get
    Set(ByVal Value As String)
      If _CaseNumberFormat <> Value Then
        If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("CaseNumberFormat", _CaseNumberFormat, Value)
        _CaseNumberFormat = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent CaseNumberFormatChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same handling as CaseNumberFormat: up to 1500 characters, trimmed on store, with no validation
  ''' of the format content.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to uniform case numbers when creating a new case.", MaxLength:=1500, _
                                          DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UniformCaseNumberFormat")> _
  <Description("Format to apply to uniform case numbers when creating a new case."), Category("Database Fields")> _
  Public Overridable Property UniformCaseNumberFormat() As String
    Get
      Return _UniformCaseNumberFormat
    End Get
    Set(ByVal Value As String)
      If _UniformCaseNumberFormat <> Value Then
        If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("UniformCaseNumberFormat", _UniformCaseNumberFormat, Value)
        _UniformCaseNumberFormat = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent UniformCaseNumberFormatChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean flags need no length check. The bit column defaults to 0, so a new record reads False
  ''' until set.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines if case numbers are automatically assigned by the system or if the user needs to enter the case number.", MaxLength:=1, _
                                          DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoAssignCaseNumber")> _
  <Description("Determines if case numbers are automatically assigned by the system or if the user needs to enter the case number."), Category("Database Fields")> _
  Public Overridable Property AutoAssignCaseNumber() As Boolean
    Get
      Return _AutoAssignCaseNumber
    End Get
    Set(ByVal Value As Boolean)
      If _AutoAssignCaseNumber <> Value Then
        ValueChanged("AutoAssignCaseNumber", _AutoAssignCaseNumber, Value)
        _AutoAssignCaseNumber = Value

        If Not _bSuppressDirty Then _
          RaiseEvent AutoAssignCaseNumberChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Separate switch for uniform case numbers, independent of AutoAssignCaseNumber; setting one
  ''' never changes the other.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines if uniform case numbers are automatically assigned by the system or if the user needs to enter the uniform case number.", MaxLength:=1, _
                                          DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoAssignUniformCaseNumber")> _
  <Description("Determines if uniform case numbers are automatically assigned by the system or if the user needs to enter the uniform case number."), Category("Database Fields")> _
  Public Overridable Property AutoAssignUniformCaseNumber() As Boolean
    Get
      Return _AutoAssignUniformCaseNumber
    End Get
    Set(ByVal Value As Boolean)
      If _AutoAssignUniformCaseNumber <> Value Then
        ValueChanged("AutoAssignUniformCaseNumber", _AutoAssignUniformCaseNumber, Value)
        _AutoAssignUniformCaseNumber = Value

        If Not _bSuppressDirty Then _
          RaiseEvent AutoAssignUniformCaseNumberChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Only the flag is stored here. The setter does not touch any case number; it records the change
  ''' and raises the event like the other flags.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if defendant extension is added to the end of the case number.  If True, then adds ""MA"" to end of case#, else does not.  ", MaxLength:=1, _
                                          DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseDefendantExtension")> _
  <Description("Indicates if defendant extension is added to the end of the case number.  If True, then adds ""MA"" to end of case#, else does not.  "), Category("Database Fields")> _
  Public Overridable Property UseDefendantExtension() As Boolean
    Get
      Return _UseDefendantExtension
    End Get
    Set(ByVal Value As Boolean)
      If _UseDefendantExtension <> Value Then
        ValueChanged("UseDefendantExtension", _UseDefendantExtension, Value)
        _UseDefendantExtension = Value

        If Not _bSuppressDirty Then _
          RaiseEvent UseDefendantExtensionChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Plain flag with the standard setter pattern. Nothing in this setter checks or changes a branch
  ''' value.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the branch location should be used in the case number.  If true, then the branch will be available on the new case screen for user to change if necessary.", MaxLength:=1, _
                                          DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseBranch")> _
  <Description("Indicates if the branch location should be used in the case number.  If true, then the branch will be available on the new case screen for user to change if necessary."), Category("Database Fields")> _
  Public Overridable Property UseBranch() As Boolean
    Get
      Return _UseBranch
    End Get
    Set(ByVal Value As Boolean)
      If _UseBranch <> Value Then
        ValueChanged("UseBranch", _UseBranch, Value)
        _UseBranch = Value

        If Not _bSuppressDirty Then _
          RaiseEvent UseBranchChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The only property in this group marked OBTS:=True. One character is allowed, so "C " is
  ''' rejected by the length check before Trim could shorten it to "C".
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Designator (pg 6)  C = County Court, R = Circuit Court, J = Juvenile Court", MaxLength:=1, _
                                          DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtDesignator")> _
<Description("OBTS Data Element:  Court Designator (pg 6)  C = County Court, R = Circuit Court, J = Juvenile Court"), Category("Database Fields")> _
  Public Overridable Property CourtDesignator() As String
    Get
      Return _CourtDesignator
    End Get
    Set(ByVal Value As String)
      If _CourtDesignator <> Value Then
        If Value.Length > 1 Then Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("CourtDesignator", _CourtDesignator, Value)
        _CourtDesignator = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent CourtDesignatorChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The column default is a template with {{FirstPlaintiffName}} and {{FirstDefendantName}}
  ''' placeholders. The setter stores any text up to 1500 characters and does not check which
  ''' placeholders it contains.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Format to apply to case style. i.e. Plaintiff vs. Defendant", MaxLength:=1500, _
                                          DefaultValue:="('{{FirstPlaintiffName}} vs. {{FirstDefendantName}}')", NativeType:="varchar", OBTS:=False, ColumnName:="CaseStyleFormat")> _
  <Description("Format to apply to case style. i.e. Plaintiff vs. Defendant"), Category("Database Fields")> _
  Public Overridable Property CaseStyleFormat() As String
    Get
      Return _CaseStyleFormat
    End Get
    Set(ByVal Value As String)
      If _CaseStyleFormat <> Value Then
        If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

        ValueChanged("CaseStyleFormat", _CaseStyleFormat, Value)
        _CaseStyleFormat = Value.Trim

        If Not _bSuppressDirty Then _
          RaiseEvent CaseStyleFormatChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer counts have no range check, so a negative value is stored, reported to ValueChanged
  ''' and announced by the event like any other change.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default Plaintiff CaseParty records to add when creating a new case of this type.", MaxLength:=4, _
                                          DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultPlaintiffCount")> _
  <Description("Default Plaintiff CaseParty records to add when creating a new case of this type."), Category("Database Fields")> _
  Public Overridable Property DefaultPlaintiffCount() As Integer
    Get
      Return _DefaultPlaintiffCount
    End Get
    Set(ByVal Value As Integer)
      If _DefaultPlaintiffCount <> Value Then
        ValueChanged("DefaultPlaintiffCount", _DefaultPlaintiffCount, Value)
        _DefaultPlaintiffCount = Value

        If Not _bSuppressDirty Then _
          RaiseEvent DefaultPlaintiffCountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same handling as DefaultPlaintiffCount. The setter does not compare it with MaxDefendantCount,
  ''' so a default above the maximum is accepted.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default Defendant CaseParty records to add when creating a new case of this type.", MaxLength:=4, _
                                          DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultDefendantCount")> _
  <Description("Default Defendant CaseParty records to add when creating a new case of this type."), Category("Database Fields")> _
  Public Overridable Property DefaultDefendantCount() As Integer
    Get
      Return _DefaultDefendantCount
    End Get
    Set(ByVal Value As Integer)
      If _DefaultDefendantCount <> Value Then
        ValueChanged("DefaultDefendantCount", _DefaultDefendantCount, Value)
        _DefaultDefendantCount = Value

        If Not _bSuppressDirty Then _
          RaiseEvent DefaultDefendantCountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Per the column description, 0 means no limit. The setter enforces nothing itself, so any
  ''' integer, including one below DefaultPlaintiffCount, is stored.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Maximum number of plaintiffs allowed on cases of this court type.  0 = Unlimited Plaintiffs.", MaxLength:=4, _
                                          DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MaxPlaintiffCount")> _
  <Description("Maximum number of plaintiffs allowed on cases of this court type.  0 = Unlimited Plaintiffs."), Category("Database Fields")> _
  Public Overridable Property MaxPlaintiffCount() As Integer
    Get
      Return _MaxPlaintiffCount
    End Get
    Set(ByVal Value As Integer)
      If _MaxPlaintiffCount <> Value Then
        ValueChanged("MaxPlaintiffCount", _MaxPlaintiffCount, Value)
        _MaxPlaintiffCount = Value

        If Not _bSuppressDirty Then _
          RaiseEvent MaxPlaintiffCountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Mirrors MaxPlaintiffCount for defendants. 0 is the column default and, per its description,
  ''' means unlimited.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Maximum number of defendants allowed on cases of this court type.  0 = Unlimited Defendants.", MaxLength:=4, _
                                          DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MaxDefendantCount")> _
  <Description("Maximum number of defendants allowed on cases of this court type.  0 = Unlimited Defendants."), Category("Database Fields")> _
  Public Overridable Property MaxDefendantCount() As Integer
    Get
      Return _MaxDefendantCount
    End Get
    Set(ByVal Value As Integer)
      If _MaxDefendantCount <> Value Then
        ValueChanged("MaxDefendantCount", _MaxDefendantCount, Value)
        _MaxDefendantCount = Value

        ' As in every setter, the event is raised only after the field holds the new value, so a
        ' handler that reads MaxDefendantCount sees the updated number.
        If Not _bSuppressDirty Then _
          RaiseEvent MaxDefendantCountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

End Class
