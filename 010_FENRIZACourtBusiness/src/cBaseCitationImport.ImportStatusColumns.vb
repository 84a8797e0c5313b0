' Defines the column-mapped properties of a citation import record for the table
' tblCitationImport. Each property carries DBColumn metadata (database type, native type, length,
' default and column name) plus a component-model category and description. Every setter follows
' one sequence: skip if the value is unchanged, normalize and length-check strings, pass the
' property name with the old and new values to ValueChanged, store the new value, then raise that
' property's Changed event unless _bSuppressDirty is set. Because ValueChanged runs before the
' store, it always receives the value being replaced. Because the event runs after the store,
' handlers read the new value.
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Xml
Imports System.Web


Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem


    '***********************************************************************
    ' Table(tblCitationImport) Database Fields Start 
    '***********************************************************************		

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Phone number of person receiving ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Phone number of person receiving ticket")> _
    Public Overridable Overloads Property Phone() As String
        Get
            ' The getter hands back the backing field as stored. Any value that came through the
            ' setter below has already been trimmed.
            Return _Phone
        End Get
        Set(ByVal value As String)
            ' Every text setter here runs the same steps: compare, check the length, record
            ' the change, store the trimmed value, then raise the event. The comparison uses
            ' the raw input, so assigning "AB " over a stored "AB" still counts as a change.
            ' It is recorded with the untrimmed value and raises PhoneChanged even though the
            ' stored text ends up the same. VB string "<>" treats Nothing as equal to "", so
            ' assigning Nothing over an empty value does nothing. Over a non-empty value,
            ' Nothing goes on as an empty string.
            If _Phone <> value Then
                ' This replacement is needed before the Length check and Trim below, which would
                ' fail on Nothing. It comes after the comparison, so it only runs once a change
                ' has been detected.
                If value Is Nothing Then value = String.Empty
                ' Length is measured before trimming, so padding counts. "AB" followed by 254
                ' spaces is 256 characters and throws, even though only "AB" would have been
                ' stored. A value of exactly 255 characters passes.
                If (value.Length > 255) Then
                    ' Throwing here, before ValueChanged, leaves the field unchanged, records
                    ' nothing and raises no event. The exception receives the rejected text, the
                    ' limit, the table name from GetTableName and the running method's name, which
                    ' for a property setter is set_Phone.
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ' The old value passed here is the field before the store. If this call moved
                ' below the store, it would receive the new value twice and lose the old one.
                ValueChanged("Phone", _Phone, value)
                ' Trim removes only leading and trailing whitespace. Inner spaces stay, so " 555
                ' 1234 " is stored as "555 1234".
                _Phone = value.Trim
                ' _bSuppressDirty gates only the event. ValueChanged above and the store still
                ' run, so a suppressed assignment is still passed on as a change.
                If Not _bSuppressDirty Then
                    ' EventArgs.Empty carries no data. A handler that needs the new value must
                    ' read the property, which already holds it at this point.
                    RaiseEvent PhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' MaxLength is 4 here, as on every int column in this file. Integer setters check no range, so
    ''' any Int32 is accepted.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID created from this ciation import record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseID created from this ciation import record")> _
    Public Overridable Overloads Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Integer)
            ' Value types need no Nothing handling. Assigning the same ID again is skipped
            ' entirely, with no ValueChanged call and no event.
            If _CaseID <> value Then
                ValueChanged("CaseID", _CaseID, value)
                ' The ID is stored exactly as given. Zero and negative numbers are not rejected.
                _CaseID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' CaseNumber and CaseID are separate fields. Setting one never changes the other, so code that
    ''' links a case must assign both.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case Number of Case Created from this citation import record", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Case Number of Case Created from this citation import record")> _
    Public Overridable Overloads Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal value As String)
            ' Whitespace-only input over an empty field still counts as a change. For example, "
            ' " differs from "", so it is passed to ValueChanged and then stored as "" after Trim.
            If _CaseNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CaseNumber", _CaseNumber, value)
                ' The trimmed value is what later comparisons in this setter test against, not the
                ' raw text that was passed in.
                _CaseNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CaseNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' A Boolean has only two values. Any assignment that passes the comparison therefore flips the
    ''' flag, and assigning the current value does nothing.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicated whether to create a pending case or not", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreatePendingCase")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicated whether to create a pending case or not")> _
    Public Overridable Overloads Property CreatePendingCase() As Boolean
        Get
            Return _CreatePendingCase
        End Get
        Set(ByVal value As Boolean)
            ' No length or Nothing handling is needed here. The same compare, record, store and
            ' raise order as the string setters still applies.
            If _CreatePendingCase <> value Then
                ValueChanged("CreatePendingCase", _CreatePendingCase, value)
                _CreatePendingCase = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreatePendingCaseChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The setter checks only length, not content. Any text up to 255 characters is accepted,
    ''' whether or not it is a single digit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Check digit of citation number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckDigit")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Check digit of citation number")> _
    Public Overridable Overloads Property CheckDigit() As String
        Get
            Return _CheckDigit
        End Get
        Set(ByVal value As String)
            If _CheckDigit <> value Then
                If value Is Nothing Then value = String.Empty
                ' The 255 in this check and the MaxLength in the DBColumn attribute are written
                ' separately. Changing the column width means changing both places, or the class
                ' and its metadata will disagree.
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CheckDigit", _CheckDigit, value)
                _CheckDigit = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CheckDigitChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The statute number is kept as free text, so punctuation such as dots or letters in it is
    ''' stored unchanged.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State Statute Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateStatuteNum")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("State Statute Number")> _
    Public Overridable Overloads Property StateStatuteNum() As String
        Get
            Return _StateStatuteNum
        End Get
        Set(ByVal value As String)
            If _StateStatuteNum <> value Then
                If value Is Nothing Then value = String.Empty
                ' The same 255-character limit used by the other varchar(255) columns applies to
                ' the untrimmed input.
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("StateStatuteNum", _StateStatuteNum, value)
                _StateStatuteNum = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent StateStatuteNumChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The jurisdiction number is held as a string, not a number. Leading zeros survive, so "007"
    ''' stays "007" rather than becoming 7.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Jurisdiction Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JurisdictionNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Jurisdiction Number")> _
    Public Overridable Overloads Property JurisdictionNumber() As String
        Get
            Return _JurisdictionNumber
        End Get
        Set(ByVal value As String)
            If _JurisdictionNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("JurisdictionNumber", _JurisdictionNumber, value)
                _JurisdictionNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent JurisdictionNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' MaxLength -1 marks this column as having no fixed width. Matching that, the setter below has
    ''' no length check.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Raw import data received: xml, pipe delimited, etc", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RawImportData")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Raw import data received: xml, pipe delimited, etc")> _
    Public Overridable Overloads Property RawImportData() As String
        Get
            Return _RawImportData
        End Get
        Set(ByVal value As String)
            If _RawImportData <> value Then
                ' Only the Nothing replacement is needed here, because there is no length test to
                ' protect.
                If value Is Nothing Then value = String.Empty
                ValueChanged("RawImportData", _RawImportData, value)
                ' Trim also strips line breaks and tabs at either end. A trailing newline on a
                ' pipe-delimited or XML payload is therefore dropped from the stored raw data,
                ' while everything between the ends is kept.
                _RawImportData = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent RawImportDataChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The description lists single-letter codes, but the setter accepts any text up to 255
    ''' characters. It does not change case, so " a " is stored as "a", not "A".
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Update Type: A=Add Citation, U=Update Citation, D=Delete Citation", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UpdateType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Update Type: A=Add Citation, U=Update Citation, D=Delete Citation")> _
    Public Overridable Overloads Property UpdateType() As String
        Get
            Return _UpdateType
        End Get
        Set(ByVal value As String)
            If _UpdateType <> value Then
                If value Is Nothing Then value = String.Empty
                ' A code longer than 255 characters throws here before anything is recorded.
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("UpdateType", _UpdateType, value)
                _UpdateType = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent UpdateTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The description lists codes 0 through 3, but the setter applies no range. A value such as 5
    ''' would be stored and raise ReadyToProcessChanged like any other.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates whether to process this record: 0=not ready, 1=ready, 2=processed, 3=skipped", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReadyToProcess")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates whether to process this record: 0=not ready, 1=ready, 2=processed, 3=skipped")> _
    Public Overridable Overloads Property ReadyToProcess() As Integer
        Get
            Return _ReadyToProcess
        End Get
        Set(ByVal value As Integer)
            ' Setting the same status again is a no-op. Code that relies on ReadyToProcessChanged
            ' to react to a status will not see an event for a repeated value.
            If _ReadyToProcess <> value Then
                ValueChanged("ReadyToProcess", _ReadyToProcess, value)
                _ReadyToProcess = value
                If Not _bSuppressDirty Then
                    RaiseEvent ReadyToProcessChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Because the limit applies to the untrimmed text, a reason built from longer text, such as an
    ''' exception message, must be cut to 255 characters before assignment, or this setter throws.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason why this record can not be processed", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UnableToProcessReason")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Reason why this record can not be processed")> _
    Public Overridable Overloads Property UnableToProcessReason() As String
        Get
            Return _UnableToProcessReason
        End Get
        Set(ByVal value As String)
            If _UnableToProcessReason <> value Then
                If value Is Nothing Then value = String.Empty
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("UnableToProcessReason", _UnableToProcessReason, value)
                ' The stored reason is trimmed, so a reason padded with spaces compares equal to
                ' its trimmed form only after it has been stored once.
                _UnableToProcessReason = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent UnableToProcessReasonChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The meter number is free text limited to 255 characters. The setter does not check its
    ''' format.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Meter number on the parking ticket.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ParkingMeterNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The Meter number on the parking ticket.")> _
    Public Overridable Overloads Property ParkingMeterNumber() As String
        Get
            Return _ParkingMeterNumber
        End Get
        Set(ByVal value As String)
            If _ParkingMeterNumber <> value Then
                If value Is Nothing Then value = String.Empty
                ' The same untrimmed-length rule as the other 255-character columns applies.
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("ParkingMeterNumber", _ParkingMeterNumber, value)
                _ParkingMeterNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ParkingMeterNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The setter only stores the flag and raises its event. It does not read or change any party
    ''' or tag fields.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether to pull the party info from the vehicle tag", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PullPartyInfoFromTag")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates whether to pull the party info from the vehicle tag")> _
    Public Overridable Overloads Property PullPartyInfoFromTag() As Boolean
        Get
            Return _PullPartyInfoFromTag
        End Get
        Set(ByVal value As Boolean)
            If _PullPartyInfoFromTag <> value Then
                ValueChanged("PullPartyInfoFromTag", _PullPartyInfoFromTag, value)
                _PullPartyInfoFromTag = value
                If Not _bSuppressDirty Then
                    RaiseEvent PullPartyInfoFromTagChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Like RawImportData, this column has MaxLength -1 and no length check. Comments of any size
    ''' are accepted and only trimmed at the ends.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Any comments on the citation.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Any comments on the citation.")> _
    Public Overridable Overloads Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            If _Comments <> value Then
                ' Without this line, Trim below would fail when Nothing is assigned over a
                ' non-empty comment.
                If value Is Nothing Then value = String.Empty
                ValueChanged("Comments", _Comments, value)
                _Comments = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommentsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The violation code is free text with the usual 255-character limit. The setter does not
    ''' check it against any list.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Violation Code on the Citation.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Violation Code on the Citation.")> _
    Public Overridable Overloads Property ViolationCode() As String
        Get
            Return _ViolationCode
        End Get
        Set(ByVal value As String)
            If _ViolationCode <> value Then
                If value Is Nothing Then value = String.Empty
                If (value.Length > 255) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("ViolationCode", _ViolationCode, value)
                ' Trimming here means a code read with padding, such as " 316.1925 ", is stored
                ' without the spaces.
                _ViolationCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The setter does not fill this in automatically. Whatever ID the caller assigns, including 0,
    ''' is what gets stored.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Overloads Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Dates are compared by value. Assigning Nothing gives Date.MinValue, which is then compared
    ''' and stored like any other date.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this record was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date this record was created")> _
    Public Overridable Overloads Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The comparison includes the time part. Assigning the same day with a different time
            ' counts as a change and raises CreateDateChanged.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This setter works the same way as CreateByUserID. Nothing here ties the modifier to the
    ''' creator or updates it when other fields change.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record")> _
    Public Overridable Overloads Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' ModifyDate is not stamped by the other setters. It only changes when it is assigned
    ''' directly.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this record was last modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date this record was last modified")> _
    Public Overridable Overloads Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' DefaultValue "((0))" is metadata on the attribute only. The setter neither reads nor applies
    ''' it.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if violation occurred with a commercial vehicle.  Export 'Y' or blank.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CommercialVehicle")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if violation occurred with a commercial vehicle.  Export 'Y' or blank.")> _
    Public Overridable Overloads Property CommercialVehicle() As Boolean
        Get
            Return _CommercialVehicle
        End Get
        Set(ByVal value As Boolean)
            ' The Y-or-blank export form named in the description is not produced here. The
            ' property holds only True or False.
            If _CommercialVehicle <> value Then
                ValueChanged("CommercialVehicle", _CommercialVehicle, value)
                _CommercialVehicle = value
                If Not _bSuppressDirty Then
                    RaiseEvent CommercialVehicleChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This column's limit is 50, not 255. A 51-character input throws before anything is recorded.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="License plate number of the trailer (if present).  No hyphens, only characters.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTrailerTagNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("License plate number of the trailer (if present).  No hyphens, only characters.")> _
    Public Overridable Overloads Property VehicleTrailerTagNumber() As String
        Get
            Return _VehicleTrailerTagNumber
        End Get
        Set(ByVal value As String)
            If _VehicleTrailerTagNumber <> value Then
                ' The Nothing replacement is needed before the 50-character Length check below.
                If value Is Nothing Then value = String.Empty
                If (value.Length > 50) Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("VehicleTrailerTagNumber", _VehicleTrailerTagNumber, value)
                ' The setter trims but does not strip hyphens. "AB-123" is stored with its hyphen.
                _VehicleTrailerTagNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent VehicleTrailerTagNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The setter keeps any Int32, including values wider than five digits such as 123456, and
    ''' negative values.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Distance in feet from a landmark.  Export numbers only right justified, pad with zeroes (5 digits)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DistanceFeet")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Distance in feet from a landmark.  Export numbers only right justified, pad with zeroes (5 digits)")> _
    Public Overridable Overloads Property DistanceFeet() As Integer
        Get
            Return _DistanceFeet
        End Get
        Set(ByVal value As Integer)
            ' Distances are compared as whole numbers, so there is no rounding step that could
            ' hide a change.
            If _DistanceFeet <> value Then
                ValueChanged("DistanceFeet", _DistanceFeet, value)
                _DistanceFeet = value
                If Not _bSuppressDirty Then
                    RaiseEvent DistanceFeetChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The same rules as DistanceFeet apply. The five-digit width in the description is not checked
    ''' by this setter.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Distance in miles from nearest town.  Export numbers only right justified, pad with zeroes (5 digits)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DistanceMiles")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Distance in miles from nearest town.  Export numbers only right justified, pad with zeroes (5 digits)")> _
    Public Overridable Overloads Property DistanceMiles() As Integer
        Get
            Return _DistanceMiles
        End Get
        Set(ByVal value As Integer)
            If _DistanceMiles <> value Then
                ValueChanged("DistanceMiles", _DistanceMiles, value)
                _DistanceMiles = value
                If Not _bSuppressDirty Then
                    RaiseEvent DistanceMilesChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The four direction flags are independent. Setting DirectionN does not clear DirectionS,
    ''' DirectionE or DirectionW, so any combination, including all four, can be stored.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'N' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionN")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Violation location, export 'N' if true, blank if false.")> _
    Public Overridable Overloads Property DirectionN() As Boolean
        Get
            Return _DirectionN
        End Get
        Set(ByVal value As Boolean)
            ' Each direction raises only its own Changed event. A listener for one direction is
            ' not told when another is set.
            If _DirectionN <> value Then
                ValueChanged("DirectionN", _DirectionN, value)
                _DirectionN = value
                If Not _bSuppressDirty Then
                    RaiseEvent DirectionNChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This flag behaves the same way as DirectionN and is not linked to it.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'S' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionS")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Violation location, export 'S' if true, blank if false.")> _
    Public Overridable Overloads Property DirectionS() As Boolean
        Get
            Return _DirectionS
        End Get
        Set(ByVal value As Boolean)
            If _DirectionS <> value Then
                ValueChanged("DirectionS", _DirectionS, value)
                _DirectionS = value
                If Not _bSuppressDirty Then
                    RaiseEvent DirectionSChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This flag is independent of the other three directions, as above.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'E' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionE")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Violation location, export 'E' if true, blank if false.")> _
    Public Overridable Overloads Property DirectionE() As Boolean
        Get
            Return _DirectionE
        End Get
        Set(ByVal value As Boolean)
            If _DirectionE <> value Then
                ValueChanged("DirectionE", _DirectionE, value)
                _DirectionE = value
                If Not _bSuppressDirty Then
                    RaiseEvent DirectionEChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This flag follows the same independent-flag rule as the other directions.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Violation location, export 'W' if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DirectionW")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Violation location, export 'W' if true, blank if false.")> _
    Public Overridable Overloads Property DirectionW() As Boolean
        Get
            Return _DirectionW
        End Get
        Set(ByVal value As Boolean)
            If _DirectionW <> value Then
                ValueChanged("DirectionW", _DirectionW, value)
                _DirectionW = value
                If Not _bSuppressDirty Then
                    RaiseEvent DirectionWChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Int32's largest value, 2147483647, has ten digits. Every non-negative value therefore fits
    ''' the ten-digit width given in the description; for example, 42 pads to 0000000042.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Identification of node, required on UTC by some counties.  Export only numbers right justified, pad with zeroes (10 digits).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OfNode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Identification of node, required on UTC by some counties.  Export only numbers right justified, pad with zeroes (10 digits).")> _
    Public Overridable Overloads Property OfNode() As Integer
        Get
            Return _OfNode
        End Get
        Set(ByVal value As Integer)
            ' Zero is both the column default and an ordinary value here. Assigning 0 over 0 is
            ' skipped like any repeated value.
            If _OfNode <> value Then
                ValueChanged("OfNode", _OfNode, value)
                _OfNode = value
                If Not _bSuppressDirty Then
                    RaiseEvent OfNodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This violation flag is independent of ViolationDevice. Both can be True on the same record.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a careless driving violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationCarelessDriving")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if this was a careless driving violation (Export Y for true, blank for false).")> _
    Public Overridable Overloads Property ViolationCarelessDriving() As Boolean
        Get
            Return _ViolationCarelessDriving
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change from False to True, or back, reaches ValueChanged and the event.
            If _ViolationCarelessDriving <> value Then
                ValueChanged("ViolationCarelessDriving", _ViolationCarelessDriving, value)
                _ViolationCarelessDriving = value
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationCarelessDrivingChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' This flag follows the same Boolean pattern as ViolationCarelessDriving, with its own
    ''' ViolationDeviceChanged event.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this was a traffic device violation (Export Y for true, blank for false).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ViolationDevice")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if this was a traffic device violation (Export Y for true, blank for false).")> _
    Public Overridable Overloads Property ViolationDevice() As Boolean
        Get
            Return _ViolationDevice
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value is skipped. With _bSuppressDirty set, a change is still
            ' stored and passed to ValueChanged, but no event is raised.
            If _ViolationDevice <> value Then
                ValueChanged("ViolationDevice", _ViolationDevice, value)
                _ViolationDevice = value
                If Not _bSuppressDirty Then
                    RaiseEvent ViolationDeviceChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    '***********************************************************************
    ' Table(tblCitationImport) Database Fields End 	
    '***********************************************************************			
End Class
