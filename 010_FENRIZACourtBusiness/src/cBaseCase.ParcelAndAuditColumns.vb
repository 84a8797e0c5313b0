' Declares a batch of database-backed properties on the case class: spouse counties, several
' dates, tax-certificate parcel details, probate flags, sworn-by officer and magistrate IDs,
' create and modify audit stamps, and assorted case fields. Each property reads and writes a
' private backing field and carries a DBColumn attribute giving its column name, database type,
' length and default, plus Category and Description attributes for property grids. Every setter
' runs the same steps: it returns early if the new value equals the field, bounded strings throw
' MaxLengthExceededException when too long, then ValueChanged receives the name, old value and new
' value, the field is assigned (strings trimmed), and the matching Changed event is raised unless
' _bSuppressDirty is set.
Imports System.Collections.ObjectModel
Imports FENRIZA.Core
Imports FENRIZA.Core.eEnums
Imports FENRIZA.Core.ModuleFunctions
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCase
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "BATCH 6"

	''' <summary>
	''' Setter steps shared by the bounded string properties below: the equality test uses the raw
	''' value, the 100-character limit is checked before trimming, and ValueChanged is handed the
	''' untrimmed value. Example: the field holds "" and a caller assigns "  Orange  " (10
	''' characters); it differs, fits the limit, ValueChanged receives "" and "  Orange  ", and
	''' "Orange" is stored.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, Description:="Spouse 1 county", MaxLength:=100, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="WifeCounty")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Spouse 1 county")>
	Public Overridable Property WifeCounty() As String
		Get
			Return _WifeCounty
		End Get
		Set(ByVal Value As String)
			' VB's string <> treats Nothing and an empty string as equal, so assigning Nothing
			' while the field is empty leaves the field unchanged and raises no event.
			If (_WifeCounty <> Value) Then
				' Length is measured before Trim, so a 101-character value that ends in a space is
				' rejected even though the trimmed text would fit.
				If (Value.Length > 100) Then
					' Inside a property setter GetCurrentMethod reports the accessor, so the
					' exception carries "set_WifeCounty" rather than the bare property name,
					' together with the rejected value, the limit and the table name from
					' GetTableName.
					Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					' Called before the assignment, so the field still holds the old value at this
					' point; the new value passed along is the untrimmed one.
					ValueChanged("WifeCounty", _WifeCounty, Value)
					_WifeCounty = Value.Trim
					' Suppressing dirty only silences the Changed event: ValueChanged has already
					' run and the field is already updated whichever way this test goes.
					If (Not _bSuppressDirty) Then
						RaiseEvent WifeCountyChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, Description:="Spouse 2 county", MaxLength:=100, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="HusbandCounty")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Spouse 2 county")>
	Public Overridable Property HusbandCounty() As String
		Get
			Return _HusbandCounty
		End Get
		Set(ByVal Value As String)
			' The test compares the untrimmed input with the trimmed stored text, so assigning
			' "Orange " over a stored "Orange" counts as a change: ValueChanged runs and the event
			' fires, yet the field still ends up as "Orange".
			If (_HusbandCounty <> Value) Then
				If (Value.Length > 100) Then
					' The limit of 100 matches MaxLength in the DBColumn attribute above, and it
					' appears twice in this setter, so all three must change together if the
					' column is widened.
					Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("HusbandCounty", _HusbandCounty, Value)
					_HusbandCounty = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent HusbandCountyChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date properties skip the length check and trimming; MaxLength 8 in the attribute describes
	''' the storage size of the datetime column, not a check made by the setter.
	''' </summary>
	<DBColumn(True, DbType.DateTime, Description:="Judge's Signature Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="JudgeSignatureDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Judge's Signature Date")>
	Public Overridable Property JudgeSignatureDate() As Date
		Get
			Return _JudgeSignatureDate
		End Get
		Set(ByVal Value As Date)
			' Date <> compares the full date and time, so changing only the time of day still
			' counts as a change and raises JudgeSignatureDateChanged.
			If (_JudgeSignatureDate <> Value) Then
				ValueChanged("JudgeSignatureDate", _JudgeSignatureDate, Value)
				_JudgeSignatureDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent JudgeSignatureDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, Description:="Country Of Marriage", MaxLength:=100, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="CountryOfMarriage")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Country Of Marriage")>
	Public Overridable Property CountryOfMarriage() As String
		Get
			Return _CountryOfMarriage
		End Get
		Set(ByVal Value As String)
			If (_CountryOfMarriage <> Value) Then
				' Same 100-character limit as the spouse county fields, again measured on the
				' untrimmed text.
				If (Value.Length > 100) Then
					Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("CountryOfMarriage", _CountryOfMarriage, Value)
					_CountryOfMarriage = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent CountryOfMarriageChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Same Date setter steps as JudgeSignatureDate; there is no check that the date is in the past
	''' or later than any other case date.
	''' </summary>
	<DBColumn(True, DbType.DateTime, Description:="The date this case was declared as complex.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="ComplexCaseDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("The date this case was declared as complex.")>
	Public Overridable Property ComplexCaseDate() As Date
		Get
			Return _ComplexCaseDate
		End Get
		Set(ByVal Value As Date)
			' Assigning the date already held is a no-op, with no ValueChanged call and no
			' ComplexCaseDateChanged event.
			If (_ComplexCaseDate <> Value) Then
				ValueChanged("ComplexCaseDate", _ComplexCaseDate, Value)
				_ComplexCaseDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent ComplexCaseDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' AutoDispositionType has the tighter 50-character limit; the attribute's MaxLength and both
	''' numbers in the setter must stay in step.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, Description:="Application use only...the autodisposition type that was used to auto dispose the case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="AutoDispositionType")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Application use only...the autodisposition type that was used to auto dispose the case.")>
	Public Overridable Property AutoDispositionType() As String
		Get
			Return _AutoDispositionType
		End Get
		Set(ByVal Value As String)
			If (_AutoDispositionType <> Value) Then
				' Example: a 51-character value throws before ValueChanged runs, so the field, the
				' change tracking and the event are all left as they were.
				If (Value.Length > 50) Then
					Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("AutoDispositionType", _AutoDispositionType, Value)
					_AutoDispositionType = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent AutoDispositionTypeChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' MaxLength is -1 here and the setter has no length test, so text of any length is accepted;
	''' it is still trimmed before it is stored.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, Description:="General notes section that can be used by county as their need dictates.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="GeneralNotes")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("General notes section that can be used by county as their need dictates.")>
	Public Overridable Property GeneralNotes() As String
		Get
			Return _GeneralNotes
		End Get
		Set(ByVal Value As String)
			' Like the other string setters, the comparison uses the untrimmed value, so adding or
			' removing only outer whitespace still reports a change even though the stored notes
			' end up the same.
			If (_GeneralNotes <> Value) Then
				ValueChanged("GeneralNotes", _GeneralNotes, Value)
				_GeneralNotes = Value.Trim
				If (Not _bSuppressDirty) Then
					RaiseEvent GeneralNotesChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Same Date setter steps as the other date columns; nothing here relates this date to the
	''' parcel fields that follow.
	''' </summary>
	<DBColumn(True, DbType.DateTime, Description:="Date the tax certificate was issued for a tax deed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="CertificateIssueDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Date the tax certificate was issued for a tax deed.")>
	Public Overridable Property CertificateIssueDate() As Date
		Get
			Return _CertificateIssueDate
		End Get
		Set(ByVal Value As Date)
			' Compared with the full date and time, so any difference down to the time part counts
			' as a change.
			If (_CertificateIssueDate <> Value) Then
				ValueChanged("CertificateIssueDate", _CertificateIssueDate, Value)
				_CertificateIssueDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent CertificateIssueDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean columns map to a SQL bit with database default ((0)), that is False; the setter only
	''' acts when the flag actually flips.
	''' </summary>
	<DBColumn(True, DbType.Boolean, Description:="Indicates if the tax certificate is held by the county.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", PrimaryKey:=False, OBTS:=False, ColumnName:="CountyHeld")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Indicates if the tax certificate is held by the county.")>
	Public Overridable Property CountyHeld() As Boolean
		Get
			Return _CountyHeld
		End Get
		Set(ByVal Value As Boolean)
			' Assigning the value the flag already has is a no-op: no ValueChanged call and no
			' CountyHeldChanged event.
			If (_CountyHeld <> Value) Then
				ValueChanged("CountyHeld", _CountyHeld, Value)
				_CountyHeld = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent CountyHeldChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' ParcelID allows up to 255 characters, while LegalDescription and StreetAddress below allow
	''' up to 500; each limit is written once in the attribute and twice in its setter.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, Description:="Parcel ID of the property the tax certificate is issued for.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="ParcelID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Parcel ID of the property the tax certificate is issued for.")>
	Public Overridable Property ParcelID() As String
		Get
			Return _ParcelID
		End Get
		Set(ByVal Value As String)
			If (_ParcelID <> Value) Then
				' Example: a 256-character parcel ID throws MaxLengthExceededException carrying
				' the value, 255, the table name and "set_ParcelID", and the stored parcel ID is
				' unchanged.
				If (Value.Length > 255) Then
					Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ParcelID", _ParcelID, Value)
					_ParcelID = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent ParcelIDChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, Description:="Legal description of the property the tax certificate is issued for.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="LegalDescription")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Legal description of the property the tax certificate is issued for.")>
	Public Overridable Property LegalDescription() As String
		Get
			Return _LegalDescription
		End Get
		Set(ByVal Value As String)
			If (_LegalDescription <> Value) Then
				' Example: a 500-character description passes and is stored trimmed; at 501
				' characters, including trailing spaces, it throws.
				If (Value.Length > 500) Then
					Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("LegalDescription", _LegalDescription, Value)
					_LegalDescription = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent LegalDescriptionChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, Description:="Street address of the property the tax certificate is issued for.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="StreetAddress")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Street address of the property the tax certificate is issued for.")>
	Public Overridable Property StreetAddress() As String
		Get
			Return _StreetAddress
		End Get
		Set(ByVal Value As String)
			If (_StreetAddress <> Value) Then
				' Same 500-character rule as LegalDescription, checked on the untrimmed value
				' before ValueChanged runs.
				If (Value.Length > 500) Then
					Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("StreetAddress", _StreetAddress, Value)
					_StreetAddress = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent StreetAddressChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Same Date setter steps as the other date columns; no ordering against JudgmentRecordDate or
	''' other dates is enforced.
	''' </summary>
	<DBColumn(True, DbType.DateTime, Description:="Date the verdict was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="VerdictDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Date the verdict was made")>
	Public Overridable Property VerdictDate() As Date
		Get
			Return _VerdictDate
		End Get
		Set(ByVal Value As Date)
			If (_VerdictDate <> Value) Then
				ValueChanged("VerdictDate", _VerdictDate, Value)
				_VerdictDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent VerdictDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' EstateTax and Heirs are bit columns with default ((0)); their setters differ only in the
	''' column name, field and event they use.
	''' </summary>
	<DBColumn(True, DbType.Boolean, Description:="CCIS ICD 2.0 - Table 110-02:  Required to Pay Estate Tax.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", PrimaryKey:=False, OBTS:=False, ColumnName:="EstateTax")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("CCIS ICD 2.0 - Table 110-02:  Required to Pay Estate Tax.")>
	Public Overridable Property EstateTax() As Boolean
		Get
			Return _EstateTax
		End Get
		Set(ByVal Value As Boolean)
			' Flipping the flag runs ValueChanged with the old and new Boolean, then updates the
			' field, then raises EstateTaxChanged unless dirty tracking is suppressed.
			If (_EstateTax <> Value) Then
				ValueChanged("EstateTax", _EstateTax, Value)
				_EstateTax = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent EstateTaxChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Boolean, Description:="CCIS ICD 2.0 - Table 110-02:  Estate being probated has Heirs.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", PrimaryKey:=False, OBTS:=False, ColumnName:="Heirs")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("CCIS ICD 2.0 - Table 110-02:  Estate being probated has Heirs.")>
	Public Overridable Property Heirs() As Boolean
		Get
			Return _Heirs
		End Get
		Set(ByVal Value As Boolean)
			' Same order as EstateTax: ValueChanged sees the old value before the field is
			' overwritten, and the event fires after, so handlers reading Heirs see the new value.
			If (_Heirs <> Value) Then
				ValueChanged("Heirs", _Heirs, Value)
				_Heirs = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent HeirsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The officer and magistrate IDs are plain integers with no default in the attribute; the
	''' setter does no range check, so zero or negative IDs are stored as given.
	''' </summary>
	<DBColumn(True, DbType.Int32, Description:="Officer who sworn the case initiation information.", MaxLength:=4, DefaultValue:="", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="SwornByOfficerID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Officer who sworn the case initiation information.")>
	Public Overridable Property SwornByOfficerID() As Integer
		Get
			Return _SwornByOfficerID
		End Get
		Set(ByVal Value As Integer)
			' Only a different integer triggers ValueChanged and SwornByOfficerIDChanged;
			' reassigning the same ID does nothing.
			If (_SwornByOfficerID <> Value) Then
				ValueChanged("SwornByOfficerID", _SwornByOfficerID, Value)
				_SwornByOfficerID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent SwornByOfficerIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, Description:="Magistrate who accepted the Officers sworn information", MaxLength:=4, DefaultValue:="", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="SwornByMagistrateID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Magistrate who accepted the Officers sworn information")>
	Public Overridable Property SwornByMagistrateID() As Integer
		Get
			Return _SwornByMagistrateID
		End Get
		Set(ByVal Value As Integer)
			' Same integer setter steps as SwornByOfficerID, with no check that the magistrate ID
			' differs from the officer ID.
			If (_SwornByMagistrateID <> Value) Then
				ValueChanged("SwornByMagistrateID", _SwornByMagistrateID, Value)
				_SwornByMagistrateID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent SwornByMagistrateIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, Description:="Date Officer Sworn Information.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="SwornByDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Date Officer Sworn Information.")>
	Public Overridable Property SwornByDate() As Date
		Get
			Return _SwornByDate
		End Get
		Set(ByVal Value As Date)
			' Same Date setter steps as the other date columns, compared on full date and time.
			If (_SwornByDate <> Value) Then
				ValueChanged("SwornByDate", _SwornByDate, Value)
				_SwornByDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent SwornByDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Audit columns: the two user IDs default to ((0)) and the two dates to getdate() in the
	''' database, but the setters apply no defaults themselves and store whatever is assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="CreateByUserID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Party ID that created this record.")>
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Change tracking and the event work the same way as on any business field; nothing
			' here treats audit columns differently.
			If (_CreateByUserID <> Value) Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The getdate() default belongs to the database column; the property just holds the assigned
	''' Date and raises CreateDateChanged whenever it differs.
	''' </summary>
	<DBColumn(True, DbType.DateTime, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="CreateDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("The date/time this record was created.")>
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If (_CreateDate <> Value) Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="ModifyByUserID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Party ID that last modified this record.")>
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' Like CreateByUserID, this integer is stored without validation and reported through
			' ValueChanged before the event fires.
			If (_ModifyByUserID <> Value) Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="ModifyDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("The last date/time this record was modified.")>
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' A new time on the same day still differs under Date <>, so each distinct timestamp
			' assigned goes through ValueChanged and ModifyDateChanged.
			If (_ModifyDate <> Value) Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Holds a party ID as an integer with no default in the attribute; the setter gives zero no
	''' special meaning.
	''' </summary>
	<DBColumn(True, DbType.Int32, Description:="Stores the party ID of the collection agency assigned to this case.", MaxLength:=4, DefaultValue:="", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="SentToCollectionAgencyID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Stores the party ID of the collection agency assigned to this case.")>
	Public Overridable Property SentToCollectionAgencyID() As Integer
		Get
			Return _SentToCollectionAgencyID
		End Get
		Set(ByVal Value As Integer)
			If (_SentToCollectionAgencyID <> Value) Then
				ValueChanged("SentToCollectionAgencyID", _SentToCollectionAgencyID, Value)
				_SentToCollectionAgencyID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent SentToCollectionAgencyIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Marked Obsolete because the column has no description, so any code that reads or writes
	''' SentToJACS compiles with a warning; the setter itself follows the standard Boolean steps.
	''' </summary>
	<DBColumn(True, DbType.Boolean, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", PrimaryKey:=False, OBTS:=False, ColumnName:="SentToJACS")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property SentToJACS() As Boolean
		Get
			Return _SentToJACS
		End Get
		Set(ByVal Value As Boolean)
			If (_SentToJACS <> Value) Then
				ValueChanged("SentToJACS", _SentToJACS, Value)
				_SentToJACS = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent SentToJACSChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Standard Boolean setter; the value only changes the stored flag and raises
	''' RedactionNeededChanged, with any warning to the user handled by whoever listens.
	''' </summary>
	<DBColumn(True, DbType.Boolean, Description:="Enables benchmark to warn a user a about reviewing the redaction guidelines on the Case Notes tab.", MaxLength:=1, DefaultValue:="", NativeType:="bit", PrimaryKey:=False, OBTS:=False, ColumnName:="RedactionNeeded")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Enables benchmark to warn a user a about reviewing the redaction guidelines on the Case Notes tab.")>
	Public Overridable Property RedactionNeeded() As Boolean
		Get
			Return _RedactionNeeded
		End Get
		Set(ByVal Value As Boolean)
			If (_RedactionNeeded <> Value) Then
				ValueChanged("RedactionNeeded", _RedactionNeeded, Value)
				_RedactionNeeded = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent RedactionNeededChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Decimal maps to the SQL money column; the setter only compares and stores, with no rounding
	''' to money's four decimal places and no check against negative amounts.
	''' </summary>
	<DBColumn(True, DbType.Currency, Description:="Field used for calculating doc stamps and pulled on Certificate of Sale form.", MaxLength:=8, DefaultValue:="", NativeType:="money", PrimaryKey:=False, OBTS:=False, ColumnName:="ForeclosureSaleAmount")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Field used for calculating doc stamps and pulled on Certificate of Sale form.")>
	Public Overridable Property ForeclosureSaleAmount() As Decimal
		Get
			Return _ForeclosureSaleAmount
		End Get
		Set(ByVal Value As Decimal)
			If (_ForeclosureSaleAmount <> Value) Then
				ValueChanged("ForeclosureSaleAmount", _ForeclosureSaleAmount, Value)
				_ForeclosureSaleAmount = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent ForeclosureSaleAmountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The 100-character limit is checked on the untrimmed value, the same way as the spouse county
	''' and country fields.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, Description:="Lower Tribunal Case Number used for appeal cases.  This will be the case number of the case that was appealed.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", PrimaryKey:=False, OBTS:=False, ColumnName:="LowerTribunalCaseNumber")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Lower Tribunal Case Number used for appeal cases.  This will be the case number of the case that was appealed.")>
	Public Overridable Property LowerTribunalCaseNumber() As String
		Get
			Return _LowerTribunalCaseNumber
		End Get
		Set(ByVal Value As String)
			If (_LowerTribunalCaseNumber <> Value) Then
				' Example: a 100-character case number with a leading space passes the check and
				' is stored as 99 characters after Trim.
				If (Value.Length > 100) Then
					Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("LowerTribunalCaseNumber", _LowerTribunalCaseNumber, Value)
					_LowerTribunalCaseNumber = Value.Trim
					If (Not _bSuppressDirty) Then
						RaiseEvent LowerTribunalCaseNumberChanged(Me, EventArgs.Empty)
					End If
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' BarcodeID defaults to ((0)) in the database; the setter compares and stores the integer
	''' without validation.
	''' </summary>
	<DBColumn(True, DbType.Int32, Description:="ID field to be used for converersion IDs scanned to caselabels (could be a trakmanid or preconversion caseid ,...etc) ", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="BarcodeID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("ID field to be used for converersion IDs scanned to caselabels (could be a trakmanid or preconversion caseid ,...etc) ")>
	Public Overridable Property BarcodeID() As Integer
		Get
			Return _BarcodeID
		End Get
		Set(ByVal Value As Integer)
			If (_BarcodeID <> Value) Then
				ValueChanged("BarcodeID", _BarcodeID, Value)
				_BarcodeID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent BarcodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' CaseCodeID is the only column in this batch whose DBColumn attribute has False as its first
	''' argument; it is also marked Obsolete, so code that uses it compiles with a warning.
	''' </summary>
	<DBColumn(False, DbType.Int32, Description:="", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", PrimaryKey:=False, OBTS:=False, ColumnName:="CaseCodeID")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
	<System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
	Public Overridable Property CaseCodeID() As Integer
		Get
			Return _CaseCodeID
		End Get
		Set(ByVal Value As Integer)
			' Apart from those attributes, the setter is identical to the other integer columns:
			' compare, report through ValueChanged, store, then raise the event unless suppressed.
			If (_CaseCodeID <> Value) Then
				ValueChanged("CaseCodeID", _CaseCodeID, Value)
				_CaseCodeID = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent CaseCodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, Description:="Record date of the judgement", MaxLength:=8, DefaultValue:="", NativeType:="datetime", PrimaryKey:=False, OBTS:=False, ColumnName:="JudgmentRecordDate")>
	<System.ComponentModel.Category("Database Fields")>
	<System.ComponentModel.Description("Record date of the judgement")>
	Public Overridable Property JudgmentRecordDate() As Date
		Get
			Return _JudgmentRecordDate
		End Get
		Set(ByVal Value As Date)
			' Same Date setter steps as the other date columns; the old date reaches ValueChanged
			' before the field is overwritten.
			If (_JudgmentRecordDate <> Value) Then
				ValueChanged("JudgmentRecordDate", _JudgmentRecordDate, Value)
				_JudgmentRecordDate = Value
				If (Not _bSuppressDirty) Then
					RaiseEvent JudgmentRecordDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#End Region

End Class
