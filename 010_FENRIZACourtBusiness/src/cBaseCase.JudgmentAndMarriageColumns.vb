' Exposes judgment, foreclosure, estate, fee, consolidation, purge and marriage-dissolution
' columns of the abstract case class as overridable properties, with DBColumn mapping metadata and
' Category and Description attributes. Every setter runs the same sequence: compare the input with
' the backing field and stop if equal, call ValueChanged with the old and new values, store the
' value, then raise the matching Changed event unless _bSuppressDirty is set. String setters also
' enforce a length cap on the raw input (Remark excepted) and store the trimmed text. The shared
' _bSuppressDirty flag gates only the events; ValueChanged and the assignment happen regardless.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCase
  Inherits FENRIZABaseClassItem

#Region "Column Object Properties"

  ''' <summary>
  ''' The DBColumn arguments restate the column name, type, length and description, and the
  ''' Description attribute repeats the same text, so a wording or limit change has to be made in
  ''' every copy.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of judgment.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="JudgmentDate")>
  <Category("Database Fields")>
  <Description("Date of judgment.")>
  Public Overridable Property JudgmentDate() As DateTime
    Get
      Return _JudgmentDate
    End Get
    Set(value As DateTime)
      ' Assigning the value already held exits here without calling ValueChanged or raising the
      ' event. DateTime equality compares ticks only, so two values with equal ticks but a
      ' different Kind count as the same and are not recorded.
      If _JudgmentDate <> value Then
        ' ValueChanged is called before the field is overwritten so it can still be handed the old
        ' value; moving it below the assignment would pass the new value twice.
        ValueChanged("JudgmentDate", _JudgmentDate, value)
        _JudgmentDate = value
        ' With _bSuppressDirty True the new date is still stored and still reported to
        ' ValueChanged; only JudgmentDateChanged listeners are skipped.
        If Not _bSuppressDirty Then RaiseEvent JudgmentDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The setter's cap of 50 must stay equal to MaxLength in this attribute.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code from tblLookup.LookupGroup = ForeclosureJudgment", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JudgmentCode")>
  <Category("Database Fields")>
  <Description("Code from tblLookup.LookupGroup = ForeclosureJudgment")>
  Public Overridable Property JudgmentCode() As String
    Get
      Return _JudgmentCode
    End Get
    Set(value As String)
      ' VB string comparison treats Nothing and "" as equal, so assigning Nothing over an empty
      ' field exits here, while assigning Nothing over a non-empty value passes and throws
      ' NullReferenceException at value.Length. The comparison uses the untrimmed input: "A1 "
      ' against a stored "A1" counts as a change even though the stored result ends up the same.
      If _JudgmentCode <> value Then
        ' The length is tested before trimming, so a 52-character input with one leading and one
        ' trailing space throws although it would trim to 50. The exception receives the value,
        ' the limit, the table name and the setter's method name as reported by reflection.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ' ValueChanged receives the untrimmed input, so for "  X1 " it is handed "  X1 " while the
        ' field ends up holding "X1".
        ValueChanged("JudgmentCode", _JudgmentCode, value)
        ' Because only the stored copy is trimmed, a later assignment of the same text without
        ' spaces compares equal and is ignored.
        _JudgmentCode = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent JudgmentCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Book and page numbers are held as text, so leading zeros such as "0012" are kept and no
  ''' numeric range is enforced.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Book number final judgment is recorded on in Official Records.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JudgmentBookNumber")>
  <Category("Database Fields")>
  <Description("Book number final judgment is recorded on in Official Records.")>
  Public Overridable Property JudgmentBookNumber() As String
    Get
      Return _JudgmentBookNumber
    End Get
    Set(value As String)
      If _JudgmentBookNumber <> value Then
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("JudgmentBookNumber", _JudgmentBookNumber, value)
        ' An input made only of spaces passes the length check, is reported to ValueChanged as
        ' given, and is stored as an empty string.
        _JudgmentBookNumber = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent JudgmentBookNumberChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Page number final judgment is recorded on in Official Records.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JudgmentPageNumber")>
  <Category("Database Fields")>
  <Description("Page number final judgment is recorded on in Official Records.")>
  Public Overridable Property JudgmentPageNumber() As String
    Get
      Return _JudgmentPageNumber
    End Get
    Set(value As String)
      ' The comparison runs before trimming, so reassigning the stored page number with trailing
      ' spaces raises JudgmentPageNumberChanged even though the stored text does not change.
      If _JudgmentPageNumber <> value Then
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("JudgmentPageNumber", _JudgmentPageNumber, value)
        _JudgmentPageNumber = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent JudgmentPageNumberChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Clerk file number of final judgment in Official Records.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JudgmentClerkFileNumber")>
  <Category("Database Fields")>
  <Description("Clerk file number of final judgment in Official Records.")>
  Public Overridable Property JudgmentClerkFileNumber() As String
    Get
      Return _JudgmentClerkFileNumber
    End Get
    Set(value As String)
      If _JudgmentClerkFileNumber <> value Then
        ' Same 50-character cap as the other Official Records fields; a longer value leaves the
        ' field and ValueChanged untouched because the throw comes first.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("JudgmentClerkFileNumber", _JudgmentClerkFileNumber, value)
        _JudgmentClerkFileNumber = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent JudgmentClerkFileNumberChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the title is issued after a foreclosure sale.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="TitleIssueDate")>
  <Category("Database Fields")>
  <Description("Date the title is issued after a foreclosure sale.")>
  Public Overridable Property TitleIssueDate() As DateTime
    Get
      Return _TitleIssueDate
    End Get
    Set(value As DateTime)
      ' DateTime is a value type, so assigning Nothing converts to DateTime.MinValue; when the
      ' field already holds MinValue that assignment is not a change and nothing fires.
      If _TitleIssueDate <> value Then
        ValueChanged("TitleIssueDate", _TitleIssueDate, value)
        _TitleIssueDate = value
        If Not _bSuppressDirty Then RaiseEvent TitleIssueDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of sale for the foreclosure.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ForeclosureSaleDate")>
  <Category("Database Fields")>
  <Description("Date of sale for the foreclosure.")>
  Public Overridable Property ForeclosureSaleDate() As DateTime
    Get
      Return _ForeclosureSaleDate
    End Get
    Set(value As DateTime)
      ' Sale date and title issue date are set independently; no ordering between them is checked
      ' here.
      If _ForeclosureSaleDate <> value Then
        ValueChanged("ForeclosureSaleDate", _ForeclosureSaleDate, value)
        _ForeclosureSaleDate = value
        If Not _bSuppressDirty Then RaiseEvent ForeclosureSaleDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Although mapped to a money column, the setter applies no range or rounding check, so negative
  ''' or many-decimal amounts are stored as given.
  ''' </summary>
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The monetary value of the docstamps.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="DocStamps")>
  <Category("Database Fields")>
  <Description("The monetary value of the docstamps.")>
  Public Overridable Property DocStamps() As Decimal
    Get
      Return _DocStamps
    End Get
    Set(value As Decimal)
      ' Decimal equality compares numeric value and ignores scale, so replacing 12.50 with 12.5 is
      ' treated as no change and the field keeps 12.50 with its original scale.
      If _DocStamps <> value Then
        ValueChanged("DocStamps", _DocStamps, value)
        _DocStamps = value
        If Not _bSuppressDirty Then RaiseEvent DocStampsChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The DefaultValue text belongs to the column metadata only; this property applies no default of
  ''' its own.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if sale fee has been paid for foreclosure.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SaleFeePaid")>
  <Category("Database Fields")>
  <Description("Indicates if sale fee has been paid for foreclosure.")>
  Public Overridable Property SaleFeePaid() As Boolean
    Get
      Return _SaleFeePaid
    End Get
    Set(value As Boolean)
      ' A Boolean setter passes the guard only when the flag actually flips, so setting True twice
      ' calls ValueChanged and raises SaleFeePaidChanged once.
      If _SaleFeePaid <> value Then
        ValueChanged("SaleFeePaid", _SaleFeePaid, value)
        _SaleFeePaid = value
        If Not _bSuppressDirty Then RaiseEvent SaleFeePaidChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if proof of publication has been completed for foreclosure.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ProofOfPublication")>
  <Category("Database Fields")>
  <Description("Indicates if proof of publication has been completed for foreclosure.")>
  Public Overridable Property ProofOfPublication() As Boolean
    Get
      Return _ProofOfPublication
    End Get
    Set(value As Boolean)
      If _ProofOfPublication <> value Then
        ValueChanged("ProofOfPublication", _ProofOfPublication, value)
        _ProofOfPublication = value
        If Not _bSuppressDirty Then RaiseEvent ProofOfPublicationChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The value of the estate related to this case.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="EstateAmount")>
  <Category("Database Fields")>
  <Description("The value of the estate related to this case.")>
  Public Overridable Property EstateAmount() As Decimal
    Get
      Return _EstateAmount
    End Get
    Set(value As Decimal)
      ' Like the other Decimal setters, only a numeric difference counts; 1000 and 1000.00 compare
      ' equal and nothing is reported.
      If _EstateAmount <> value Then
        ValueChanged("EstateAmount", _EstateAmount, value)
        _EstateAmount = value
        If Not _bSuppressDirty Then RaiseEvent EstateAmountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Unlike SaleFeePaid, this column's DefaultValue is empty in the metadata; the property's
  ''' behaviour is identical either way.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Yes/No bit flag if there was a jury.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Jury")>
  <Category("Database Fields")>
  <Description("Yes/No bit flag if there was a jury.")>
  Public Overridable Property Jury() As Boolean
    Get
      Return _Jury
    End Get
    Set(value As Boolean)
      If _Jury <> value Then
        ValueChanged("Jury", _Jury, value)
        _Jury = value
        If Not _bSuppressDirty Then RaiseEvent JuryChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Yes/No bit flag if it was contested.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Contested")>
  <Category("Database Fields")>
  <Description("Yes/No bit flag if it was contested.")>
  Public Overridable Property Contested() As Boolean
    Get
      Return _Contested
    End Get
    Set(value As Boolean)
      ' Jury and Contested are independent flags; setting one never changes the other.
      If _Contested <> value Then
        ValueChanged("Contested", _Contested, value)
        _Contested = value
        If Not _bSuppressDirty Then RaiseEvent ContestedChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the Letters of Administration.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LettersOfAdministrationDate")>
  <Category("Database Fields")>
  <Description("Date of the Letters of Administration.")>
  Public Overridable Property LettersOfAdministrationDate() As DateTime
    Get
      Return _LettersOfAdministrationDate
    End Get
    Set(value As DateTime)
      ' Same ticks-only comparison as the other date setters; a value that differs only in Kind is
      ' ignored.
      If _LettersOfAdministrationDate <> value Then
        ValueChanged("LettersOfAdministrationDate", _LettersOfAdministrationDate, value)
        _LettersOfAdministrationDate = value
        If Not _bSuppressDirty Then RaiseEvent LettersOfAdministrationDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Despite its name, this is a Decimal amount mapped to a money column, handled like the other
  ''' currency setters.
  ''' </summary>
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Dollar amount of fees charged from agencies.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ServiceOfProcess")>
  <Category("Database Fields")>
  <Description("Dollar amount of fees charged from agencies.")>
  Public Overridable Property ServiceOfProcess() As Decimal
    Get
      Return _ServiceOfProcess
    End Get
    Set(value As Decimal)
      If _ServiceOfProcess <> value Then
        ValueChanged("ServiceOfProcess", _ServiceOfProcess, value)
        _ServiceOfProcess = value
        If Not _bSuppressDirty Then RaiseEvent ServiceOfProcessChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Dollar amount of attorney fees.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AttorneyFees")>
  <Category("Database Fields")>
  <Description("Dollar amount of attorney fees.")>
  Public Overridable Property AttorneyFees() As Decimal
    Get
      Return _AttorneyFees
    End Get
    Set(value As Decimal)
      ' No relation to ServiceOfProcess or Interest is enforced; each amount is stored on its own.
      If _AttorneyFees <> value Then
        ValueChanged("AttorneyFees", _AttorneyFees, value)
        _AttorneyFees = value
        If Not _bSuppressDirty Then RaiseEvent AttorneyFeesChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Dollar amount of interest.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Interest")>
  <Category("Database Fields")>
  <Description("Dollar amount of interest.")>
  Public Overridable Property Interest() As Decimal
    Get
      Return _Interest
    End Get
    Set(value As Decimal)
      ' Zero is an ordinary value here; setting 0 over 0 does nothing, setting 0 over 15.25 is
      ' reported as a change.
      If _Interest <> value Then
        ValueChanged("Interest", _Interest, value)
        _Interest = value
        If Not _bSuppressDirty Then RaiseEvent InterestChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' MaxLength is -1 in this attribute and the setter below has no length check, so text of any
  ''' length is accepted.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="remarks for the case file - Civil Cases only.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Remark")>
  <Category("Database Fields")>
  <Description("remarks for the case file - Civil Cases only.")>
  Public Overridable Property Remark() As String
    Get
      Return _Remark
    End Get
    Set(value As String)
      ' Same Nothing handling as the other string setters: Nothing over "" is ignored, Nothing
      ' over existing text throws at value.Trim().
      If _Remark <> value Then
        ValueChanged("Remark", _Remark, value)
        ' Only the ends are trimmed; blank lines or spaces inside the remark are kept.
        _Remark = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent RemarkChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer value type, so assigning Nothing stores 0; the setter does not check that the ID
  ''' refers to an existing case.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Case ID of the case it was consolidated to", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ConsolidatedToCaseID")>
  <Category("Database Fields")>
  <Description("Case ID of the case it was consolidated to")>
  Public Overridable Property ConsolidatedToCaseID() As Integer
    Get
      Return _ConsolidatedToCaseID
    End Get
    Set(value As Integer)
      ' Setting the target case does not touch ConsolidatedDate; callers set both fields
      ' separately.
      If _ConsolidatedToCaseID <> value Then
        ValueChanged("ConsolidatedToCaseID", _ConsolidatedToCaseID, value)
        _ConsolidatedToCaseID = value
        If Not _bSuppressDirty Then RaiseEvent ConsolidatedToCaseIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date stamp the case was consolidated", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ConsolidatedDate")>
  <Category("Database Fields")>
  <Description("Date stamp the case was consolidated")>
  Public Overridable Property ConsolidatedDate() As DateTime
    Get
      Return _ConsolidatedDate
    End Get
    Set(value As DateTime)
      ' The date setter only compares and stores; it does not check that ConsolidatedToCaseID is
      ' set.
      If _ConsolidatedDate <> value Then
        ValueChanged("ConsolidatedDate", _ConsolidatedDate, value)
        _ConsolidatedDate = value
        If Not _bSuppressDirty Then RaiseEvent ConsolidatedDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that Funds in the Registry for this case need to be disbursed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="NeedToDisburseFunds")>
  <Category("Database Fields")>
  <Description("Indicates that Funds in the Registry for this case need to be disbursed.")>
  Public Overridable Property NeedToDisburseFunds() As Boolean
    Get
      Return _NeedToDisburseFunds
    End Get
    Set(value As Boolean)
      ' Clearing the flag is reported the same way as setting it; both call ValueChanged and raise
      ' NeedToDisburseFundsChanged.
      If _NeedToDisburseFunds <> value Then
        ValueChanged("NeedToDisburseFunds", _NeedToDisburseFunds, value)
        _NeedToDisburseFunds = value
        If Not _bSuppressDirty Then RaiseEvent NeedToDisburseFundsChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date to which purge rules should be applied.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RetentionDate")>
  <Category("Database Fields")>
  <Description("Date to which purge rules should be applied.")>
  Public Overridable Property RetentionDate() As DateTime
    Get
      Return _RetentionDate
    End Get
    Set(value As DateTime)
      ' Retention date, PurgeID, PurgeDate and PurgeDocumentationComplete are four independent
      ' setters; none checks or updates the others.
      If _RetentionDate <> value Then
        ValueChanged("RetentionDate", _RetentionDate, value)
        _RetentionDate = value
        If Not _bSuppressDirty Then RaiseEvent RetentionDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPurge to which this record is associated.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeID")>
  <Category("Database Fields")>
  <Description("ID from tblPurge to which this record is associated.")>
  Public Overridable Property PurgeID() As Integer
    Get
      Return _PurgeID
    End Get
    Set(value As Integer)
      ' 0 and negative IDs pass unchecked.
      If _PurgeID <> value Then
        ValueChanged("PurgeID", _PurgeID, value)
        _PurgeID = value
        If Not _bSuppressDirty Then RaiseEvent PurgeIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date this item was purged.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PurgeDate")>
  <Category("Database Fields")>
  <Description("The date this item was purged.")>
  Public Overridable Property PurgeDate() As DateTime
    Get
      Return _PurgeDate
    End Get
    Set(value As DateTime)
      ' Assigning PurgeDate does not set PurgeDocumentationComplete or PurgeID.
      If _PurgeDate <> value Then
        ValueChanged("PurgeDate", _PurgeDate, value)
        _PurgeDate = value
        If Not _bSuppressDirty Then RaiseEvent PurgeDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that all required purge documentation is complete.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PurgeDocumentationComplete")>
  <Category("Database Fields")>
  <Description("Flag to indicate that all required purge documentation is complete.")>
  Public Overridable Property PurgeDocumentationComplete() As Boolean
    Get
      Return _PurgeDocumentationComplete
    End Get
    Set(value As Boolean)
      ' The flag is stored as given; no purge documents are checked by this setter.
      If _PurgeDocumentationComplete <> value Then
        ValueChanged("PurgeDocumentationComplete", _PurgeDocumentationComplete, value)
        _PurgeDocumentationComplete = value
        If Not _bSuppressDirty Then RaiseEvent PurgeDocumentationCompleteChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' This column allows 250 characters, unlike the 50-character judgment fields; keep the setter
  ''' cap in step with this MaxLength.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Maiden name of spouse 1 in the divorce case.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MarriageWifeMaidenName")>
  <Category("Database Fields")>
  <Description("Maiden name of spouse 1 in the divorce case.")>
  Public Overridable Property MarriageWifeMaidenName() As String
    Get
      Return _MarriageWifeMaidenName
    End Get
    Set(value As String)
      If _MarriageWifeMaidenName <> value Then
        ' Tested on the untrimmed input, so 251 characters that would trim to 249 still throw.
        If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("MarriageWifeMaidenName", _MarriageWifeMaidenName, value)
        _MarriageWifeMaidenName = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent MarriageWifeMaidenNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County marriage was performed in.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MarriageCounty")>
  <Category("Database Fields")>
  <Description("County marriage was performed in.")>
  Public Overridable Property MarriageCounty() As String
    Get
      Return _MarriageCounty
    End Get
    Set(value As String)
      If _MarriageCounty <> value Then
        ' County text is stored free-form after trimming, with no lookup or case normalisation.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("MarriageCounty", _MarriageCounty, value)
        _MarriageCounty = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent MarriageCountyChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State marriage was performed in.", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MarriageStateCode")>
  <Category("Database Fields")>
  <Description("State marriage was performed in.")>
  Public Overridable Property MarriageStateCode() As String
    Get
      Return _MarriageStateCode
    End Get
    Set(value As String)
      If _MarriageStateCode <> value Then
        ' The state code allows up to 20 characters, so full state names fit as well as short
        ' codes.
        If value.Length > 20 Then Throw New MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("MarriageStateCode", _MarriageStateCode, value)
        _MarriageStateCode = value.Trim()
        If Not _bSuppressDirty Then RaiseEvent MarriageStateCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date marriage was performed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MarriageDate")>
  <Category("Database Fields")>
  <Description("Date marriage was performed.")>
  Public Overridable Property MarriageDate() As DateTime
    Get
      Return _MarriageDate
    End Get
    Set(value As DateTime)
      ' MarriageDate is not compared with JudgmentDate or any other date; any DateTime is
      ' accepted.
      If _MarriageDate <> value Then
        ValueChanged("MarriageDate", _MarriageDate, value)
        _MarriageDate = value
        If Not _bSuppressDirty Then RaiseEvent MarriageDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of living children when this divorce took place.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DissolutionNumLivingChildren")>
  <Category("Database Fields")>
  <Description("Number of living children when this divorce took place.")>
  Public Overridable Property DissolutionNumLivingChildren() As Integer
    Get
      Return _DissolutionNumLivingChildren
    End Get
    Set(value As Integer)
      ' The count is stored as given; negative numbers pass.
      If _DissolutionNumLivingChildren <> value Then
        ValueChanged("DissolutionNumLivingChildren", _DissolutionNumLivingChildren, value)
        _DissolutionNumLivingChildren = value
        If Not _bSuppressDirty Then RaiseEvent DissolutionNumLivingChildrenChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Number of children under the age of 18 when this divorce took place.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DissolutionNumChildrenUnder18")>
  <Category("Database Fields")>
  <Description("Number of children under the age of 18 when this divorce took place.")>
  Public Overridable Property DissolutionNumChildrenUnder18() As Integer
    Get
      Return _DissolutionNumChildrenUnder18
    End Get
    Set(value As Integer)
      ' No check ties this count to DissolutionNumLivingChildren, so storing 3 here with 2 living
      ' children is accepted.
      If _DissolutionNumChildrenUnder18 <> value Then
        ValueChanged("DissolutionNumChildrenUnder18", _DissolutionNumChildrenUnder18, value)
        _DissolutionNumChildrenUnder18 = value
        If Not _bSuppressDirty Then RaiseEvent DissolutionNumChildrenUnder18Changed(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region  'Column Object Properties

End Class
