' Defines the case and arrest column properties of the cBaseCase business object. Each property is
' backed by a private field and tagged with DBColumn metadata: column name, DbType, native SQL
' type, size, default and, for some, lookup-table details. Every setter runs the same sequence. If
' the value equals the stored one it does nothing; otherwise it checks the length of text input,
' passes the column name with the old and new values to ValueChanged, stores the value, and raises
' that property's change event unless _bSuppressDirty is set. Text columns are stored trimmed,
' while integer, short and date columns are stored as given, and changing CaseID also clears
' _FKT_AppealCases.
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCase
  Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Events"

  ''' <summary>
  ''' The System.ComponentModel Description and Category attributes group this event under "Field
  ''' Change Events" in designer property grids. Like the change events raised below, it uses the
  ''' plain EventHandler signature, so a handler gets no old or new value and must read the property
  ''' itself.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
   Public Event CourtIDChanged As EventHandler

  ''' <summary>
  ''' Same plain EventHandler signature and designer grouping as CourtIDChanged.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CountyID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
   Public Event CountyIDChanged As EventHandler

#End Region 'Event definitions

#Region "Class Table Info"

#End Region 'Class Table Info

#Region "Property Declarations"

  ''' <summary>
  ''' CaseID is the only column here flagged PrimaryKey, and the only one whose first DBColumn
  ''' argument is False. Its DefaultValue is empty rather than "((0))". MaxLength 4 matches the byte
  ''' width of the SQL int column.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, ColumnName:="CaseID", Description:="Primary key/identity field for tblCase.", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Primary key/identity field for tblCase."), System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property CaseID() As Integer
    Get
      Return _CaseID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the id already held does nothing at all: no cache clearing, no ValueChanged call
      ' and no event.
      If _CaseID <> Value Then
        ' _FKT_AppealCases is set to Nothing before the id changes, so whatever it held under the
        ' previous CaseID is not carried over to the new one.
        _FKT_AppealCases = Nothing
        ' ValueChanged is called before the assignment, so it gets the old id as well as the new
        ' one. If it throws, _CaseID keeps its old value, although _FKT_AppealCases has already
        ' been cleared.
        ValueChanged("CaseID", _CaseID, Value)
        _CaseID = Value
        ' _bSuppressDirty only silences the event. The field still changes and ValueChanged still
        ' runs, so listeners miss the change while the flag is set.
        If Not _bSuppressDirty Then
          RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The MaxLength of 50 in this attribute is repeated as a literal in the setter's length check.
  ''' Widening the column means changing both.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="CaseNumber", Description:="Used by OBTS Export (Court Docket Number pg 3):  Unique case number assigned to cases by the county.  Format: YY######CTLP  -- YY= year of case (2 digit year, Riverton county wraps in 2058) -- ###### - Six Digit Case Sequencenumber, see tblSequence per court type -- CT : two letter court type code -- L = Location Code (Ie, M Main Court House) -- P - Case Posftix either Case Type or Codefendant Letter ", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Used by OBTS Export (Court Docket Number pg 3):  Unique case number assigned to cases by the county.  Format: YY######CTLP  -- YY= year of case (2 digit year, Riverton county wraps in 2058) -- ###### - Six Digit Case Sequencenumber, see tblSequence per court type -- CT : two letter court type code -- L = Location Code (Ie, M Main Court House) -- P - Case Posftix either Case Type or Codefendant Letter "), System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property CaseNumber() As String
    Get
      Return _CaseNumber
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing and "" as equal, so assigning Nothing over an empty
      ' value is ignored. Assigning Nothing over a non-empty value passes this test and then fails
      ' on Value.Length with a NullReferenceException.
      If _CaseNumber <> Value Then
        ' Length is measured before trimming. A value of 50 characters plus two trailing spaces
        ' (52 in all) throws here even though the trimmed text would fit. Inside a property
        ' setter, GetCurrentMethod.Name gives "set_CaseNumber", which is what the exception
        ' receives.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ' ValueChanged receives the untrimmed input while the field keeps the trimmed text, so for
        ' "AB12 " it is told "AB12 " but "AB12" is stored.
        ValueChanged("CaseNumber", _CaseNumber, Value)
        ' The change test uses the untrimmed input. Setting " AB12" when "AB12" is stored
        ' therefore counts as a change: ValueChanged runs and the event fires, yet the stored text
        ' stays "AB12".
        _CaseNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Follows the CaseNumber pattern exactly: untrimmed length check against 50, report, then
  ''' trimmed storage.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="BookingNumber", Description:="Booking Number from the Jail/Arresting Agency for this case.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Booking Number from the Jail/Arresting Agency for this case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property BookingNumber() As String
    Get
      Return _BookingNumber
    End Get
    Set(ByVal Value As String)
      If _BookingNumber <> Value Then
        ' Same rule as CaseNumber: a Nothing value over a non-empty booking number throws here
        ' rather than clearing it.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("BookingNumber", _BookingNumber, Value)
        _BookingNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent BookingNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Carries OBTS:=True like most columns in this file. Only OfficerID and PartyPassword are marked
  ''' OBTS:=False.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="UniformCaseNumber", Description:="Uniform Case Number used by OBTS export.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Uniform Case Number used by OBTS export."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property UniformCaseNumber() As String
    Get
      Return _UniformCaseNumber
    End Get
    Set(ByVal Value As String)
      If _UniformCaseNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("UniformCaseNumber", _UniformCaseNumber, Value)
        ' Trailing and leading spaces are dropped, so two inputs differing only in padding end up
        ' stored identically.
        _UniformCaseNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent UniformCaseNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' The integer party-id columns declare DefaultValue "((0))" and Unsigned:=True in their
  ''' metadata. The setter itself accepts any Integer and stores a negative value like any other.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="FirstPlaintiffID", Description:="PartyID of first plaintiff found on case.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID of first plaintiff found on case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property FirstPlaintiffID() As Integer
    Get
      Return _FirstPlaintiffID
    End Get
    Set(ByVal Value As Integer)
      ' Moving from the default 0 to, say, 17 calls ValueChanged("FirstPlaintiffID", 0, 17) and
      ' then raises FirstPlaintiffIDChanged. Setting 17 again does nothing.
      If _FirstPlaintiffID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("FirstPlaintiffID", _FirstPlaintiffID, Value)
        _FirstPlaintiffID = Value
        If Not _bSuppressDirty Then
          RaiseEvent FirstPlaintiffIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same integer pattern as FirstPlaintiffID. Nothing in the setter checks that this id relates to
  ''' the FirstPlaintiffID value.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="PlaintiffAttorneyID", Description:="PartyID of first plaintiff's attorney found on case.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID of first plaintiff's attorney found on case."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property PlaintiffAttorneyID() As Integer
    Get
      Return _PlaintiffAttorneyID
    End Get
    Set(ByVal Value As Integer)
      If _PlaintiffAttorneyID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("PlaintiffAttorneyID", _PlaintiffAttorneyID, Value)
        _PlaintiffAttorneyID = Value
        If Not _bSuppressDirty Then
          RaiseEvent PlaintiffAttorneyIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same integer pattern; the value is stored without checking it against any party record.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="FirstDefendantID", Description:="PartyID of first defendant found on case.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID of first defendant found on case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property FirstDefendantID() As Integer
    Get
      Return _FirstDefendantID
    End Get
    Set(ByVal Value As Integer)
      If _FirstDefendantID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("FirstDefendantID", _FirstDefendantID, Value)
        _FirstDefendantID = Value
        If Not _bSuppressDirty Then
          RaiseEvent FirstDefendantIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property


  ''' <summary>
  ''' Independent of FirstDefendantID in this code; either may be set or left at 0 on its own.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="DefendantAttorneyID", Description:="PartyID of first defendant's attorney found on case.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID of first defendant's attorney found on case."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property DefendantAttorneyID() As Integer
    Get
      Return _DefendantAttorneyID
    End Get
    Set(ByVal Value As Integer)
      If _DefendantAttorneyID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("DefendantAttorneyID", _DefendantAttorneyID, Value)
        _DefendantAttorneyID = Value
        If Not _bSuppressDirty Then
          RaiseEvent DefendantAttorneyIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Unlike JurisdictionID and CourtTypeID, DivisionID carries no Lookup metadata, though its
  ''' description names a source table.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="DivisionID", Description:="DivisionID from tblDivision to indicate which division this case belongs to.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("DivisionID from tblDivision to indicate which division this case belongs to."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property DivisionID() As Integer
    Get
      Return _DivisionID
    End Get
    Set(ByVal Value As Integer)
      If _DivisionID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("DivisionID", _DivisionID, Value)
        _DivisionID = Value
        If Not _bSuppressDirty Then
          RaiseEvent DivisionIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same integer pattern as the other party ids; an unchanged JudgeID produces no event.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="JudgeID", Description:="PartyID of judge assigned to case.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID of judge assigned to case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property JudgeID() As Integer
    Get
      Return _JudgeID
    End Get
    Set(ByVal Value As Integer)
      If _JudgeID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("JudgeID", _JudgeID, Value)
        _JudgeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' DateTime values are compared with &lt;&gt;, which compares the full tick count. A value that
  ''' differs only in time of day counts as a change.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, ColumnName:="CaseOpenDate", Description:="Date the case was opened.  Also known as the File Date.", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Date the case was opened.  Also known as the File Date."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property CaseOpenDate() As System.DateTime
    Get
      Return _CaseOpenDate
    End Get
    Set(ByVal Value As System.DateTime)
      If _CaseOpenDate <> Value Then
        ValueChanged("CaseOpenDate", _CaseOpenDate, Value)
        ' The date is stored as given, with no rounding, range check or removal of the time part.
        _CaseOpenDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CaseOpenDateChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Nothing here ties CaseCloseDate to CaseOpenDate, so a close date earlier than the open date is
  ''' accepted.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, ColumnName:="CaseCloseDate", Description:="Date the case was closed.", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Date the case was closed."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property CaseCloseDate() As System.DateTime
    Get
      Return _CaseCloseDate
    End Get
    Set(ByVal Value As System.DateTime)
      If _CaseCloseDate <> Value Then
        ValueChanged("CaseCloseDate", _CaseCloseDate, Value)
        _CaseCloseDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CaseCloseDateChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Free text up to 50 characters; Disposition has no Lookup metadata, so any trimmed string is
  ''' accepted.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="Disposition", Description:="Final disposition of the case.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Final disposition of the case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property Disposition() As String
    Get
      Return _Disposition
    End Get
    Set(ByVal Value As String)
      If _Disposition <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("Disposition", _Disposition, Value)
        _Disposition = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DispositionChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same trimmed-string pattern with a 50-character limit.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="SAOCaseNumber", Description:="State Attorney's case number.  (Considered for removal as this is in CaseCharge)", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("State Attorney's case number.  (Considered for removal as this is in CaseCharge)"), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property SAOCaseNumber() As String
    Get
      Return _SAOCaseNumber
    End Get
    Set(ByVal Value As String)
      If _SAOCaseNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("SAOCaseNumber", _SAOCaseNumber, Value)
        _SAOCaseNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent SAOCaseNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' A smallint column (MaxLength 2). The codes 0 through 5 listed in the description are not
  ''' checked by the setter, so any Short value is stored.
  ''' </summary>
  <DBColumn(True, DbType.Int16, PrimaryKey:=False, ColumnName:="CaseSecurity", Description:="Indicates if case is Sealed, Expunged, Hidden from the Web, or Confidential.  0 = Normal, 1 = Sealed, 2 = Expunged, 3 = HideFromWeb, 4 = Confidential, 5 = VORRequired", MaxLength:=2, NativeType:="smallint", DefaultValue:="((0))", OBTS:=True), System.ComponentModel.Description("Indicates if case is Sealed, Expunged, Hidden from the Web, or Confidential.  0 = Normal, 1 = Sealed, 2 = Expunged, 3 = HideFromWeb, 4 = Confidential, 5 = VORRequired"), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property CaseSecurity() As Short
    Get
      Return _CaseSecurity
    End Get
    Set(ByVal Value As Short)
      ' Changing from 0 to 1 calls ValueChanged("CaseSecurity", 0, 1) before the field is updated.
      If _CaseSecurity <> Value Then
        ValueChanged("CaseSecurity", _CaseSecurity, Value)
        _CaseSecurity = Value
        If Not _bSuppressDirty Then
          RaiseEvent CaseSecurityChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' CaseStatus is plain text with no Lookup metadata, so the setter limits only its length.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="CaseStatus", Description:="Status of the case.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Status of the case."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property CaseStatus() As String
    Get
      Return _CaseStatus
    End Get
    Set(ByVal Value As String)
      If _CaseStatus <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("CaseStatus", _CaseStatus, Value)
        _CaseStatus = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CaseStatusChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' The "all 9's" and "N" markers named in the description are ordinary strings here. "N" passes
  ''' the 50-character check and is stored as is.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="ArrestingCaseNumber", Description:="OBTS Data Element:  Local Arresting Agency's Case Number (pg 19).  Unknown - All 9's, N = Not Applicable", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("OBTS Data Element:  Local Arresting Agency's Case Number (pg 19).  Unknown - All 9's, N = Not Applicable"), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property ArrestingCaseNumber() As String
    Get
      Return _ArrestingCaseNumber
    End Get
    Set(ByVal Value As String)
      If _ArrestingCaseNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("ArrestingCaseNumber", _ArrestingCaseNumber, Value)
        _ArrestingCaseNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent ArrestingCaseNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same DateTime handling as CaseOpenDate: any change in ticks, including time of day, counts as
  ''' a change.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, ColumnName:="ArrestDate", Description:="OBTS Data Element:  Date of Arrest, Notice to Appear/Summons Served (p. 38)", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("OBTS Data Element:  Date of Arrest, Notice to Appear/Summons Served (p. 38)"), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property ArrestDate() As System.DateTime
    Get
      Return _ArrestDate
    End Get
    Set(ByVal Value As System.DateTime)
      If _ArrestDate <> Value Then
        ValueChanged("ArrestDate", _ArrestDate, Value)
        _ArrestDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ArrestDateChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same integer pattern; the agency id is stored without any lookup check.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="AgencyID", Description:="PartyID from tblParty to indicate which agency was the arresting agency.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("PartyID from tblParty to indicate which agency was the arresting agency."), System.ComponentModel.Category("Database Fields")> _
Public Overridable Property AgencyID() As Integer
    Get
      Return _AgencyID
    End Get
    Set(ByVal Value As Integer)
      If _AgencyID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("AgencyID", _AgencyID, Value)
        _AgencyID = Value
        If Not _bSuppressDirty Then
          RaiseEvent AgencyIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' OfficerID differs from the other integer ids. Its metadata has no Unsigned:=True, it is marked
  ''' OBTS:=False, and its setter has no sign test.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="OfficerID", Description:="Primary OfficerID associated with arrest or citation.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=False), System.ComponentModel.Description("Primary OfficerID associated with arrest or citation."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property OfficerID() As Integer
    Get
      Return _OfficerID
    End Get
    Set(ByVal Value As Integer)
      If _OfficerID <> Value Then
        ValueChanged("OfficerID", _OfficerID, Value)
        _OfficerID = Value
        If Not _bSuppressDirty Then
          RaiseEvent OfficerIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' The Lookup metadata names tblJurisdiction, with JurisdictionID as the stored value and
  ''' JurisdictionCode and JurisdictionName for display and description. The setter does not check
  ''' that the id exists there.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="JurisdictionID", Description:="JurisdictionID from tblJurisdiction to indicate what jurisdiction this case falls under.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, LookupTable:="tblJurisdiction", LookupValueField:="JurisdictionID", LookupDisplayField:="JurisdictionCode", LookupDescriptionField:="JurisdictionName", Unsigned:=True), System.ComponentModel.Description("JurisdictionID from tblJurisdiction to indicate what jurisdiction this case falls under."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property JurisdictionID() As Integer
    Get
      Return _JurisdictionID
    End Get
    Set(ByVal Value As Integer)
      If _JurisdictionID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("JurisdictionID", _JurisdictionID, Value)
        _JurisdictionID = Value
        If Not _bSuppressDirty Then
          RaiseEvent JurisdictionIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Same integer pattern; any Integer is stored.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="ArrestLocationID", Description:="LocationID from tblLocation (Not created yet)", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, Unsigned:=True), System.ComponentModel.Description("LocationID from tblLocation (Not created yet)"), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property ArrestLocationID() As Integer
    Get
      Return _ArrestLocationID
    End Get
    Set(ByVal Value As Integer)
      If _ArrestLocationID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("ArrestLocationID", _ArrestLocationID, Value)
        _ArrestLocationID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ArrestLocationIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Kept separately from BookingNumber; each follows the same 50-character trimmed pattern and
  ''' neither is copied into the other.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="JailNumber", Description:="Number assigned to defendant by the jail.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Number assigned to defendant by the jail."), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property JailNumber() As String
    Get
      Return _JailNumber
    End Get
    Set(ByVal Value As String)
      If _JailNumber <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("JailNumber", _JailNumber, Value)
        _JailNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent JailNumberChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' Handled exactly like the other text columns. The value is trimmed, so " pw" and "pw" store the
  ''' same text, and ValueChanged receives both the old and the new string. Marked OBTS:=False.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="PartyPassword", Description:="Password that can be used by case parties to access the case information via the web.", MaxLength:=50, NativeType:="varchar", DefaultValue:="", OBTS:=False), System.ComponentModel.Description("Password that can be used by case parties to access the case information via the web."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property PartyPassword() As String
    Get
      Return _PartyPassword
    End Get
    Set(ByVal Value As String)
      If _PartyPassword <> Value Then
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("PartyPassword", _PartyPassword, Value)
        _PartyPassword = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent PartyPasswordChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' The limit here is one character: "S" is stored, while "SE" throws. A single space passes the
  ''' check and is stored as "" after Trim.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, ColumnName:="MessageType", Description:="Used for OBTS Export (pg 1):  P = Appellate Action, E = Expunge, S = Seal, N = Not Applicable", MaxLength:=1, NativeType:="varchar", DefaultValue:="", OBTS:=True), System.ComponentModel.Description("Used for OBTS Export (pg 1):  P = Appellate Action, E = Expunge, S = Seal, N = Not Applicable"), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property MessageType() As String
    Get
      Return _MessageType
    End Get
    Set(ByVal Value As String)
      If _MessageType <> Value Then
        ' Because the length is checked before trimming, " S" (two characters) throws even though
        ' the trimmed text would fit.
        If Value.Length > 1 Then Throw New MaxLengthExceededException(Value, 1, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("MessageType", _MessageType, Value)
        _MessageType = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent MessageTypeChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property

  ''' <summary>
  ''' CourtTypeID is the only column in this file with LookupRequired:=True, against tblCourtType,
  ''' using CourtType for display and CourtTypeDescription for description.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, ColumnName:="CourtTypeID", Description:="CourtTypeID from tblCourtType to indicate which department this case belongs to.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=True, LookupTable:="tblCourtType", LookupValueField:="CourtTypeID", LookupDisplayField:="CourtType", LookupDescriptionField:="CourtTypeDescription", LookupRequired:=True, Unsigned:=True), System.ComponentModel.Description("CourtTypeID from tblCourtType to indicate which department this case belongs to."), System.ComponentModel.Category("Database Fields")> _
 Public Overridable Property CourtTypeID() As Integer
    Get
      Return _CourtTypeID
    End Get
    Set(ByVal Value As Integer)
      If _CourtTypeID <> Value Then
        If Value < 0 Then
        End If
        ValueChanged("CourtTypeID", _CourtTypeID, Value)
        _CourtTypeID = Value
        If Not _bSuppressDirty Then
          ' The event is raised after the field holds the new id, so a handler reading CourtTypeID
          ' sees the updated value.
          RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If

    End Set
  End Property



#End Region 'Property Declarations

End Class 'cBaseCase
