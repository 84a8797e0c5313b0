' Declares field-change events and the database-mapped properties for the key, citation number,
' violation county and city, citation and violation dates, and agency of a citation-import row.
' Every setter follows one sequence: compare the incoming value with the backing field, report old
' and new values through ValueChanged, store the value, then raise the matching Changed event
' unless _bSuppressDirty is set. String setters turn Nothing into an empty string, throw when the
' value exceeds 255 characters, and store it trimmed. DBColumn attributes carry each column's
' database name, type, length and key flag.
Imports System.Data.SqlTypes
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Transactions
Imports FENRIZA.Core
#If Not CONSOLE_APPLICATION Then
Imports FENRIZA.Common.DateTimeExtensions
#End If
#If Not ENABLE_WEB_PARSING Then
Imports System.Windows.Forms
#End If

'''-----------------------------------------------------------------------
''' <summary>
''' The complete class definitions for cCitationImport class.  
''' </summary>
''' <remarks>
''' Individual row class for the tblCitationImport table.
''' </remarks>
'''-----------------------------------------------------------------------
Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Each event is a plain EventHandler raised with EventArgs.Empty, so a handler must read the
    ''' property itself to learn the new value; the Category attribute groups these events under
    ''' "Field Change Events" in designer property views.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""OfficerDeliveryVerification"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event OfficerDeliveryVerificationChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CitationTifImageFilePath"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CitationTifImageFilePathChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""MultipleCharges"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event MultipleChargesChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ArrestingCaseNumber"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestingCaseNumberChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ConstructionZone"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ConstructionZoneChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SchoolZone"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event SchoolZoneChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CitationOtherImageFilePath"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event CitationOtherImageFilePathChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""VehicleModel"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event VehicleModelChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ComplaintNumber"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ComplaintNumberChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Trooper2Rank"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Trooper2RankChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Officer2FirstName"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2FirstNameChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Officer2MiddleName"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2MiddleNameChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Officer2LastName"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2LastNameChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Officer2BadgeNumber"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2BadgeNumberChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Trooper2ID"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Trooper2IDChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Trooper2Unit"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event Trooper2UnitChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""WorkersPresent"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event WorkersPresentChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""AdditionalDefendants"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event AdditionalDefendantsChanged As System.EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""DueDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event DueDateChanged As System.EventHandler

    ''' <summary>
    ''' PrimaryKey:=True marks this as the row's key column, and MaxLength 4 is the byte size of the
    ''' SQL int it maps to.
    ''' </summary>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CitationImportID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Primary Key")> _
    Public Overridable Property CitationImportID() As Integer
        Get
            Return _CitationImportID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the value already held does nothing: ValueChanged is not called and no
            ' event fires.
            If Not (_CitationImportID = value) Then
                ' This call has to come before the assignment, because it is passed the old value,
                ' which the next line overwrites.
                ValueChanged("CitationImportID", _CitationImportID, value)
                _CitationImportID = value
                ' _bSuppressDirty holds back only the Changed event; ValueChanged has already run
                ' above, so the change is still reported while events are suppressed.
                If Not _bSuppressDirty Then
                    RaiseEvent CitationImportIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Citation Number on the Citation", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationNumber"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Citation Number on the Citation")> _
    Public Overridable Property CitationNumber() As String
        Get
            Return _CitationNumber
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning Nothing to an
            ' empty field is a no-op. The comparison runs before trimming, so if "ABC" is stored
            ' and "ABC " is assigned, the values differ, ValueChanged runs and the event fires,
            ' yet "ABC" is stored again.
            If _CitationNumber <> value Then
                ' Replacing Nothing here keeps the Length check and the Trim call below from
                ' failing on a null reference.
                If value Is Nothing Then value = String.Empty
                ' The limit applies to the untrimmed input, so a 256-character value that ends in
                ' a space throws even though it would trim to 255. GetCurrentMethod().Name inside
                ' a setter returns the accessor name, here "set_CitationNumber", which is passed
                ' to the exception together with the table name.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged is given the untrimmed value, while the next line stores the
                ' trimmed one, so the reported new value can differ from what the property returns
                ' afterwards.
                ValueChanged("CitationNumber", _CitationNumber, value)
                ' Trimming drops leading and trailing whitespace, so a later read of the property
                ' returns the trimmed text.
                _CitationNumber = value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent CitationNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Jurisdiction/county the ticket is written in", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCountyName"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Jurisdiction/county the ticket is written in")> _
    Public Overridable Property ViolationCountyName() As String
        Get
            Return _ViolationCountyName
        End Get
        Set(ByVal value As String)
            ' This setter follows the same rules as CitationNumber: Nothing becomes empty, the
            ' 255-character limit applies to the untrimmed input, and the value is stored trimmed.
            If _ViolationCountyName <> value Then
                If value Is Nothing Then value = String.Empty
                ' A value that is too long throws before ValueChanged runs, so the old value stays
                ' in place and no change is reported.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ViolationCountyName", _ViolationCountyName, value)
                _ViolationCountyName = value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationCountyNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="City where the ticket was written in", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCityName"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("City where the ticket was written in")> _
    Public Overridable Property ViolationCityName() As String
        Get
            Return _ViolationCityName
        End Get
        Set(ByVal value As String)
            ' The same rules as the other string columns apply, and the comparison is made against
            ' the trimmed value stored earlier.
            If _ViolationCityName <> value Then
                If value Is Nothing Then value = String.Empty
                ' The table name from GetTableName and the accessor name "set_ViolationCityName"
                ' go into the exception, so the error shows which column rejected the input.
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ViolationCityName", _ViolationCityName, value)
                _ViolationCityName = value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationCityNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength 8 is the storage size of a SQL datetime, not a character count.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date the citation was written", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CitationDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date the citation was written")> _
    Public Overridable Property CitationDate() As Date
        Get
            Return _CitationDate
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so there is no null check, trimming or length limit. DateTime
            ' inequality compares ticks only, so 8:00 and 9:00 on the same day count as a change,
            ' while two values with the same ticks and different Kind count as equal and are
            ' ignored.
            If _CitationDate <> value Then
                ' ValueChanged receives the old date before the assignment below replaces it, the
                ' same order the other setters keep.
                ValueChanged("CitationDate", _CitationDate, value)
                _CitationDate = value
                ' The event fires only after the new date is stored, so a handler that reads
                ' CitationDate already sees the new value.
                If Not _bSuppressDirty Then
                    RaiseEvent CitationDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date the violation occured", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ViolationDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date the violation occured")> _
    Public Overridable Property ViolationDate() As Date
        Get
            Return _ViolationDate
        End Get
        Set(ByVal value As Date)
            ' ViolationDate uses the same tick comparison as CitationDate; the code does not
            ' enforce any ordering between the two dates.
            If _ViolationDate <> value Then
                ValueChanged("ViolationDate", _ViolationDate, value)
                ' The value is stored exactly as given, time of day included, with no rounding to
                ' a whole date.
                _ViolationDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="The Agency writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Agency"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The Agency writing the ticket")> _
    Public Overridable Property Agency() As String
        Get
            Return _Agency
        End Get
        Set(ByVal value As String)
            ' Agency follows the shared string rules: Nothing becomes empty, the 255-character
            ' limit applies before trimming, and the value is stored trimmed.
            If _Agency <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Agency", _Agency, value)
                ' Because the value is stored trimmed, an assignment that differs from the stored
                ' value only by outer spaces still runs ValueChanged and raises AgencyChanged.
                _Agency = value.Trim()
                ' As with every property here, handlers see AgencyChanged only when
                ' _bSuppressDirty is False, while ValueChanged has already recorded the change
                ' either way.
                If Not _bSuppressDirty Then
                    RaiseEvent AgencyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class
