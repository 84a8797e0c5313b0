' Exposes a set of case columns as properties whose setters all follow one sequence: compare the
' new value with the stored field, reject over-long text, call ValueChanged with the old and new
' values, store the value, then raise that property's Changed event unless _bSuppressDirty is set.
' String setters also trim before storing, and all but CaseStyle enforce a length cap. The last
' four properties are child collections keyed on CaseID, built on first read and cached in their
' _FKT_ fields. Each collection is loaded with a parameterized SELECT only when the case ID is
' positive, then linked back to this case and passed to InitChildClass.
#Region "Namespaces"

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Data

#End Region
Partial Public MustInherit Class cBaseCase
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Public Properties"

   ''' <summary>
   ''' Boolean column. The setter calls ValueChanged before assigning the field, so ValueChanged
   ''' receives the previous value. For example, a change from False to True passes False then True;
   ''' swapping the two lines would report True as both old and new.
   ''' </summary>
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that Garnishment Funds for this case need to be disbursed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NeedToDisburseGarnishmentFunds")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Indicates that Garnishment Funds for this case need to be disbursed.")> _
   Public Overridable Property NeedToDisburseGarnishmentFunds As Boolean
       Get 
           Return _NeedToDisburseGarnishmentFunds
       End Get
       Set(value As Boolean)
		' Writing the value already held does nothing: neither ValueChanged nor the Changed event
		' runs, so repeated writes of True leave no trace.
		If Not _NeedToDisburseGarnishmentFunds = value Then
       ValueChanged("NeedToDisburseGarnishmentFunds", _NeedToDisburseGarnishmentFunds, value)
       _NeedToDisburseGarnishmentFunds = value
			' _bSuppressDirty silences only the per-property event. ValueChanged above has already
			' run whether or not suppression is on.
			If Not _bSuppressDirty Then
         RaiseEvent NeedToDisburseGarnishmentFundsChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

   ''' <summary>
   ''' String column capped at 100 characters. The description lists the allowed statuses, but the
   ''' setter checks only length, not membership in that list.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Current status of the foreclosure valid values are ACTIVE,INACTIVE,CLOSED,REOPEN ACTIVE,REOPEN INACTIVE,RECLOSED  LookupGroup = ForeclosureStatus", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ForeclosureStatus")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Current status of the foreclosure valid values are ACTIVE,INACTIVE,CLOSED,REOPEN ACTIVE,REOPEN INACTIVE,RECLOSED  LookupGroup = ForeclosureStatus")> _
 Public Overridable Property ForeclosureStatus As String
   Get
     Return _ForeclosureStatus
   End Get
   Set(value As String)
     ' VB string comparison treats Nothing and "" as equal. Assigning "" over Nothing, or Nothing
     ' over "", counts as no change and skips the rest of the setter.
     If _ForeclosureStatus <> value Then
       ' Length is measured on the untrimmed input. For example, 98 characters plus three trailing
       ' spaces is 101 and throws, although the trimmed 98 would fit. A Nothing value that differs
       ' from the stored text reaches this Length call and raises NullReferenceException.
       If value.Length > 100 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ' ValueChanged gets the raw input while the field keeps the trimmed copy. Assigning "CLOSED
       ' " over "CLOSED" passes the comparison, reports a change and raises the event, yet the
       ' stored text stays "CLOSED".
       ValueChanged("ForeclosureStatus", _ForeclosureStatus, value)
       _ForeclosureStatus = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent ForeclosureStatusChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Date values compare by value, so a change that affects only the time part still counts as a
 ''' change and raises ForeclosureStatusDateChanged. The setter does not tie this date to
 ''' ForeclosureStatus; each is set on its own.
 ''' </summary>
 <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the current ForeclosureStatus", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ForeclosureStatusDate")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Date of the current ForeclosureStatus")> _
 Public Overridable Property ForeclosureStatusDate As Date
   Get
     Return _ForeclosureStatusDate
   End Get
   Set(value As Date)
     If _ForeclosureStatusDate <> value Then
       ValueChanged("ForeclosureStatusDate", _ForeclosureStatusDate, value)
       _ForeclosureStatusDate = value
       If Not _bSuppressDirty Then
         RaiseEvent ForeclosureStatusDateChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Integer with no range check: zero and negative numbers are stored and reported like any other
 ''' value. Nothing here confirms that the number refers to an existing case.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblcase of the case that created this probation case", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ParentProbationCaseID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("ID from tblcase of the case that created this probation case")> _
 Public Overridable Property ParentProbationCaseID As Integer
   Get
     Return _ParentProbationCaseID
   End Get
   Set(value As Integer)
		If Not _ParentProbationCaseID = value Then
       ValueChanged("ParentProbationCaseID", _ParentProbationCaseID, value)
       _ParentProbationCaseID = value
			If Not _bSuppressDirty Then
         RaiseEvent ParentProbationCaseIDChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

   ''' <summary>
   ''' MaxLength is -1 in the attribute and this setter has no length check, so text of any length
   ''' is accepted. Trim still runs, so a Nothing value that differs from the stored text fails at
   ''' Trim with NullReferenceException.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The CaseStyle as prescribed by tblCaseType or tblCourtType.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseStyle")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("The CaseStyle as prescribed by tblCaseType or tblCourtType.")> _
 Public Overridable Property CaseStyle As String
   Get
     Return _CaseStyle
   End Get
   Set(value As String)
     ' The raw input is compared with the trimmed field. Padding an unchanged style with spaces
     ' therefore reports a change without altering the stored text.
     If _CaseStyle <> value Then
       ValueChanged("CaseStyle", _CaseStyle, value)
       _CaseStyle = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent CaseStyleChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' This setter and the CaseStyle setter do not touch each other's field. Assigning CaseStyle
 ''' leaves this flag as it was, and assigning this flag leaves the style alone.
 ''' </summary>
 <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the CaseStyle of the case has been edited.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CaseStyleEdited")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Flag to indicate whether or not the CaseStyle of the case has been edited.")> _
 Public Overridable Property CaseStyleEdited As Boolean
   Get
     Return _CaseStyleEdited
   End Get
   Set(value As Boolean)
     If _CaseStyleEdited <> value Then
       ValueChanged("CaseStyleEdited", _CaseStyleEdited, value)
       _CaseStyleEdited = value
       If Not _bSuppressDirty Then
         RaiseEvent CaseStyleEditedChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' 250-character cap. A 251-character name throws MaxLengthExceededException, which is passed the
 ''' value, the limit 250, GetTableName() and the current method name; inside a property setter that
 ''' name is the accessor name, set_MarriageHusbandMaidenName.
 ''' </summary>
 <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Maiden name of spouse 2 in the divorce case.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MarriageHusbandMaidenName")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Maiden name of spouse 2 in the divorce case.")> _
 Public Overridable Property MarriageHusbandMaidenName As String
   Get
     Return _MarriageHusbandMaidenName
   End Get
   Set(value As String)
     If _MarriageHusbandMaidenName <> value Then
       If value.Length > 250 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 250, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("MarriageHusbandMaidenName", _MarriageHusbandMaidenName, value)
       _MarriageHusbandMaidenName = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent MarriageHusbandMaidenNameChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Boolean column following the same compare, record, store and notify sequence as the other
 ''' flags.
 ''' </summary>
 <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determine if current case has been set as a total case", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="TotalCase")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Determine if current case has been set as a total case")> _
 Public Overridable Property TotalCase As Boolean
   Get
     Return _TotalCase
   End Get
   Set(value As Boolean)
     If _TotalCase <> value Then
       ValueChanged("TotalCase", _TotalCase, value)
       _TotalCase = value
       If Not _bSuppressDirty Then
         RaiseEvent TotalCaseChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' 50-character cap, checked before trimming. "Dismissed" padded to 51 characters throws, even
 ''' though the trimmed text is 9 characters.
 ''' </summary>
 <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status change reason - used for tracking and exporting for UCR", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusChangeReason")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Status change reason - used for tracking and exporting for UCR")> _
 Public Overridable Property StatusChangeReason As String
   Get
     Return _StatusChangeReason
   End Get
   Set(value As String)
     If _StatusChangeReason <> value Then
       If value.Length > 50 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("StatusChangeReason", _StatusChangeReason, value)
       _StatusChangeReason = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent StatusChangeReasonChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' 500-character cap. This is set independently of StatusChangeReason: changing one raises only
 ''' its own event, and neither setter requires the other to be filled.
 ''' </summary>
 <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments related to the set status change reason value - used for tracking and exporting for UCR", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StatusChangeComment")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Comments related to the set status change reason value - used for tracking and exporting for UCR")> _
 Public Overridable Property StatusChangeComment As String
   Get
     Return _StatusChangeComment
   End Get
   Set(value As String)
     If _StatusChangeComment <> value Then
       If value.Length > 500 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("StatusChangeComment", _StatusChangeComment, value)
       _StatusChangeComment = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent StatusChangeCommentChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' The attribute records "((0))" as the database default, unlike the empty DefaultValue on most
 ''' columns here. The setter itself applies no default and stores whatever Boolean it is given.
 ''' </summary>
 <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a case should be excluded from allowing online payments.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromBCCS")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Indicates if a case should be excluded from allowing online payments.")> _
 Public Overridable Property ExcludeFromBCCS As Boolean
   Get
     Return _ExcludeFromBCCS
   End Get
   Set(value As Boolean)
     If _ExcludeFromBCCS <> value Then
       ValueChanged("ExcludeFromBCCS", _ExcludeFromBCCS, value)
       _ExcludeFromBCCS = value
       If Not _bSuppressDirty Then
         RaiseEvent ExcludeFromBCCSChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Integer copied-from reference with no validation. Zero is stored like any other value.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Stores Copied From Case ID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CopiedFromCaseID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Stores Copied From Case ID")> _
 Public Overridable Property CopiedFromCaseID As Integer
   Get
     Return _CopiedFromCaseID
   End Get
   Set(value As Integer)
     If _CopiedFromCaseID <> value Then
       ValueChanged("CopiedFromCaseID", _CopiedFromCaseID, value)
       _CopiedFromCaseID = value
       If Not _bSuppressDirty Then
         RaiseEvent CopiedFromCaseIDChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Date column holding when the copy was made. The setter neither checks it against
 ''' CopiedFromCaseID nor fills it automatically; callers assign both.
 ''' </summary>
 <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores datetime of when a Case was copied", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CopiedDate")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Stores datetime of when a Case was copied")> _
 Public Overridable Property CopiedDate As Date
   Get
     Return _CopiedDate
   End Get
   Set(value As Date)
     If _CopiedDate <> value Then
       ValueChanged("CopiedDate", _CopiedDate, value)
       _CopiedDate = value
       If Not _bSuppressDirty Then
         RaiseEvent CopiedDateChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' 50-character cap on the license number, checked before trimming. Leading and trailing spaces
 ''' are removed from the stored text but count toward the limit.
 ''' </summary>
 <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Stores license number for weapons license cases.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseNumber")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Stores license number for weapons license cases.")> _
 Public Overridable Property LicenseNumber As String
   Get
     Return _LicenseNumber
   End Get
   Set(value As String)
     If _LicenseNumber <> value Then
       If value.Length > 50 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("LicenseNumber", _LicenseNumber, value)
       _LicenseNumber = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent LicenseNumberChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Issue date column. Like the other dates, it is compared by value, and there is no check that it
 ''' falls before ExpirationDate.
 ''' </summary>
 <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores license issue date for weapons license cases.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IssueDate")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Stores license issue date for weapons license cases.")> _
 Public Overridable Property IssueDate As Date
   Get
     Return _IssueDate
   End Get
   Set(value As Date)
     If _IssueDate <> value Then
       ValueChanged("IssueDate", _IssueDate, value)
       _IssueDate = value
       If Not _bSuppressDirty Then
         RaiseEvent IssueDateChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Integer user reference for the issuer. It is stored without a range or existence check.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of user that issues weapons license for weapons license cases.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IssueByUserID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("PartyID of user that issues weapons license for weapons license cases.")> _
 Public Overridable Property IssueByUserID As Integer
   Get
     Return _IssueByUserID
   End Get
   Set(value As Integer)
		If Not _IssueByUserID = value Then
       ValueChanged("IssueByUserID", _IssueByUserID, value)
       _IssueByUserID = value
			If Not _bSuppressDirty Then
         RaiseEvent IssueByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

   ''' <summary>
   ''' 50-character cap on the confirmation text, following the same check-then-trim order as the
   ''' other strings.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Stores confirmation number returned from weapons license print submissions.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueConfirmationNumber")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Stores confirmation number returned from weapons license print submissions.")> _
 Public Overridable Property IssueConfirmationNumber As String
   Get
     Return _IssueConfirmationNumber
   End Get
   Set(value As String)
     If _IssueConfirmationNumber <> value Then
       If value.Length > 50 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("IssueConfirmationNumber", _IssueConfirmationNumber, value)
       _IssueConfirmationNumber = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent IssueConfirmationNumberChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Expiration date column. The setter does not derive it from IssueDate; it stores exactly the
 ''' Date given.
 ''' </summary>
 <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores license expiration date for weapons license cases.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExpirationDate")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Stores license expiration date for weapons license cases.")> _
 Public Overridable Property ExpirationDate As Date
   Get
     Return _ExpirationDate
   End Get
   Set(value As Date)
     If _ExpirationDate <> value Then
       ValueChanged("ExpirationDate", _ExpirationDate, value)
       _ExpirationDate = value
       If Not _bSuppressDirty Then
         RaiseEvent ExpirationDateChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Reprint date column. It is independent of IssueDate and ReprintByUserID in this setter.
 ''' </summary>
 <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores license reprint date for weapons license cases.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReprintDate")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("Stores license reprint date for weapons license cases.")> _
 Public Overridable Property ReprintDate As Date
   Get
     Return _ReprintDate
   End Get
   Set(value As Date)
     If _ReprintDate <> value Then
       ValueChanged("ReprintDate", _ReprintDate, value)
       _ReprintDate = value
       If Not _bSuppressDirty Then
         RaiseEvent ReprintDateChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' Integer user reference for the reprint. It is stored without validation, like IssueByUserID.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of user that reprints weapons license for weapons license cases.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReprintByUserID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("PartyID of user that reprints weapons license for weapons license cases.")> _
 Public Overridable Property ReprintByUserID As Integer
   Get
     Return _ReprintByUserID
   End Get
   Set(value As Integer)
		If Not _ReprintByUserID = value Then
       ValueChanged("ReprintByUserID", _ReprintByUserID, value)
       _ReprintByUserID = value
			If Not _bSuppressDirty Then
         RaiseEvent ReprintByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

   ''' <summary>
   ''' 50-character cap on the reprint confirmation text. A Nothing value that differs from the
   ''' stored text throws at the Length check.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Stores confirmation number returned from weapons license reprint submissions.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReprintConfirmationNumber")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Stores confirmation number returned from weapons license reprint submissions.")> _
 Public Overridable Property ReprintConfirmationNumber As String
   Get
     Return _ReprintConfirmationNumber
   End Get
   Set(value As String)
     If _ReprintConfirmationNumber <> value Then
       If value.Length > 50 Then
         Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
       End If
       ValueChanged("ReprintConfirmationNumber", _ReprintConfirmationNumber, value)
       _ReprintConfirmationNumber = value.Trim()
       If Not _bSuppressDirty Then
         RaiseEvent ReprintConfirmationNumberChanged(Me, System.EventArgs.Empty)
       End If
     End If
   End Set
 End Property

 ''' <summary>
 ''' The attribute records "((0))" as the database default. The setter accepts any Integer,
 ''' including zero and negatives.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtID associated with this case", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("CourtID associated with this case")> _
 Public Overridable Property CourtID As Integer
   Get
     Return _CourtID
   End Get
   Set(value As Integer)
		If Not _CourtID = value Then
       ValueChanged("CourtID", _CourtID, value)
       _CourtID = value
			If Not _bSuppressDirty Then
         RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

 ''' <summary>
 ''' Same shape as CourtID. No check here ties the county to the court.
 ''' </summary>
 <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CountyID associated with this case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CountyID")> _
 <System.ComponentModel.Category("Database Fields")> _
 <System.ComponentModel.Description("CountyID associated with this case.")> _
 Public Overridable Property CountyID As Integer
   Get
     Return _CountyID
   End Get
   Set(value As Integer)
		If Not _CountyID = value Then
       ValueChanged("CountyID", _CountyID, value)
       _CountyID = value
			If Not _bSuppressDirty Then
         RaiseEvent CountyIDChanged(Me, System.EventArgs.Empty)
			End If
		End If
	End Set
End Property

#Region "Foreign Child Tables"

   ''' <summary>
   ''' Lazily loaded child collection. The attribute links tblAppealCase.CaseID to tblCase.CaseID
   ''' and marks it CascadeSave:=True.
   ''' </summary>
   <ForeignKeyTable("tblAppealCase", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
   <System.ComponentModel.Category("ForeignKeyChildProperty")> _
   <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
   Public Overridable ReadOnly Property AppealCases() As FENRIZA.Court.Business.cAppealCases
       Get

           ' The first read builds and caches the collection. Every later read returns the cached
           ' object without querying again, so rows added to the database afterward are not seen
           ' through this property.
           If _FKT_AppealCases Is Nothing Then
               _FKT_AppealCases = New cAppealCases(_DB_, _GlobalClass)
               ' A case whose ID is zero or negative gets an empty collection and no query runs.
               ' It still receives parent links and initialization below.
               If Me.ID > 0 Then
                   Dim strSQL As String
                   ' The column list and table name come from the child collection itself, while
                   ' the case key is passed as the @CaseID parameter rather than concatenated. The
                   ' SQL Server hint WITH (NOLOCK) reads without taking shared locks, so
                   ' uncommitted rows can be returned.
                   strSQL = "SELECT " & _FKT_AppealCases.GetCSVListofDBFields() & " FROM " & _FKT_AppealCases.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                   Dim cmd As System.Data.Common.DbCommand
                   cmd = _DB.GetCommand(strSQL)
                   ' The gate above tests Me.ID, but the parameter value is taken from Me.CaseID.
                   cmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                   Try
                       _FKT_AppealCases.Load(cmd)
                   Catch
                       ' If Load fails, the cache is reset to Nothing before rethrowing. The next
                       ' read then retries from scratch instead of returning a partly filled
                       ' collection; the bare Throw keeps the original exception.
                       _FKT_AppealCases = Nothing
                       Throw
                   Finally
                       ' The command is disposed on both the success and failure paths.
                       cmd.Dispose()
                   End Try
               End If
               ' Both parent references point back to this case. They are set before
               ' InitChildClass runs, so initialization sees a collection already attached to its
               ' owner.
               _FKT_AppealCases.ParentItem = Me
               _FKT_AppealCases.ParentCase = Me
               InitChildClass(_FKT_AppealCases)
           End If

           Return _FKT_AppealCases
       End Get
   End Property

   <ForeignKeyTable("tblCaseAdditionalField", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
   <System.ComponentModel.Category("ForeignKeyChildProperty")> _
   <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
   Public Overridable ReadOnly Property CaseAdditionalFields() As FENRIZA.Court.Business.cCaseAdditionalFields
       Get

           ' Same lazy pattern for tblCaseAdditionalField rows. The collection is created once and
           ' cached in _FKT_CaseAdditionalFields.
           If _FKT_CaseAdditionalFields Is Nothing Then
               _FKT_CaseAdditionalFields = New cCaseAdditionalFields(_DB_, _GlobalClass)
               ' An unsaved case with an ID of zero or below skips the database entirely and gets
               ' an empty collection.
               If Me.ID > 0 Then
                   Dim strSQL As String
                   ' The SELECT is assembled from this collection's own field list and table name,
                   ' filtered on CaseID with the NOLOCK hint.
                   strSQL = "SELECT " & _FKT_CaseAdditionalFields.GetCSVListofDBFields() & " FROM " & _FKT_CaseAdditionalFields.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                   Dim cmd As System.Data.Common.DbCommand
                   cmd = _DB.GetCommand(strSQL)
                   cmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                   Try
                       _FKT_CaseAdditionalFields.Load(cmd)
                   Catch
                       ' Clearing the cache on failure means an exception leaves no half-loaded
                       ' collection behind. The next read starts over.
                       _FKT_CaseAdditionalFields = Nothing
                       Throw
                   Finally
                       cmd.Dispose()
                   End Try
               End If
               ' The parent links and InitChildClass run only on the first read, in the same
               ' branch that created the collection.
               _FKT_CaseAdditionalFields.ParentItem = Me
               _FKT_CaseAdditionalFields.ParentCase = Me
               InitChildClass(_FKT_CaseAdditionalFields)
           End If

           Return _FKT_CaseAdditionalFields
       End Get
   End Property

   <ForeignKeyTable("tblCaseAlert", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
   <System.ComponentModel.Category("ForeignKeyChildProperty")> _
   <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
   Public Overridable ReadOnly Property CaseAlerts() As FENRIZA.Court.Business.cCaseAlerts
       Get

           ' Same lazy pattern for tblCaseAlert rows, cached in _FKT_CaseAlerts after the first
           ' read.
           If _FKT_CaseAlerts Is Nothing Then
               _FKT_CaseAlerts = New cCaseAlerts(_DB_, _GlobalClass)
               If Me.ID > 0 Then
                   Dim strSQL As String
                   ' The query filters only on CaseID and applies no other condition, so every
                   ' alert row for the case is loaded.
                   strSQL = "SELECT " & _FKT_CaseAlerts.GetCSVListofDBFields() & " FROM " & _FKT_CaseAlerts.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                   Dim cmd As System.Data.Common.DbCommand
                   cmd = _DB.GetCommand(strSQL)
                   cmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                   Try
                       _FKT_CaseAlerts.Load(cmd)
                   Catch
                       ' The cache is reset before rethrowing, so a failed load is retried on the
                       ' next access.
                       _FKT_CaseAlerts = Nothing
                       Throw
                   Finally
                       cmd.Dispose()
                   End Try
               End If
               ' The collection is linked to this case even when the query was skipped because the
               ' ID was not positive.
               _FKT_CaseAlerts.ParentItem = Me
               _FKT_CaseAlerts.ParentCase = Me
               InitChildClass(_FKT_CaseAlerts)
           End If

           Return _FKT_CaseAlerts
       End Get
   End Property

   <ForeignKeyTable("tblCaseBankruptcy", "CaseID", "tblCase", "CaseID", CascadeSave:=True)> _
   <System.ComponentModel.Category("ForeignKeyChildProperty")> _
   <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCase (Stores main case information.  Primary table for the case.) based on values of CaseID ")> _
   Public Overridable ReadOnly Property CaseBankruptcies() As FENRIZA.Court.Business.cCaseBankruptcies
       Get

           ' Same lazy pattern for tblCaseBankruptcy rows, cached in _FKT_CaseBankruptcies.
           If _FKT_CaseBankruptcies Is Nothing Then
               _FKT_CaseBankruptcies = New cCaseBankruptcies(_DB_, _GlobalClass)
               If Me.ID > 0 Then
                   Dim strSQL As String
                   ' The query uses the child's column list and table name, with CaseID supplied
                   ' through a parameter and read under NOLOCK.
                   strSQL = "SELECT " & _FKT_CaseBankruptcies.GetCSVListofDBFields() & " FROM " & _FKT_CaseBankruptcies.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
                   Dim cmd As System.Data.Common.DbCommand
                   cmd = _DB.GetCommand(strSQL)
                   cmd.Parameters.Add(_DB.Param("@CaseID", Me.CaseID))
                   Try
                       _FKT_CaseBankruptcies.Load(cmd)
                   Catch
                       ' On failure the field returns to Nothing and the exception propagates
                       ' unchanged to the caller of the property.
                       _FKT_CaseBankruptcies = Nothing
                       Throw
                   Finally
                       cmd.Dispose()
                   End Try
               End If
               ' Parent links are set before InitChildClass, matching the order used by the other
               ' three collections.
               _FKT_CaseBankruptcies.ParentItem = Me
               _FKT_CaseBankruptcies.ParentCase = Me
               InitChildClass(_FKT_CaseBankruptcies)
           End If

           ' The same instance is returned on every later read until the field is cleared
           ' elsewhere.
           Return _FKT_CaseBankruptcies
       End Get
   End Property

#End Region

#End Region

End Class 'cBaseCase
