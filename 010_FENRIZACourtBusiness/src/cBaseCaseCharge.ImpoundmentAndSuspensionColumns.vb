' Holds the column-mapped properties of a case charge: impoundment parties, verdict and
' disposition data, school elections, audit stamps, jail references, probation and confinement
' dates, bond and restitution amounts, points and driver's license suspension dates. Every setter
' runs the same sequence. It compares the new value with the stored one and stops if they are
' equal, normalizes strings, reports the column name with old and new values to ValueChanged,
' stores the value, and then raises that property's Changed event unless _bSuppressDirty is set.
' The DBColumn attributes record each column's type, length and database default. String setters
' with a positive MaxLength throw MaxLengthExceededException above that length.
Imports System.Data.SqlClient
Imports ElvaRo
Imports CourtConstants
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem
    'Properties
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID of the Owner")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the Owner", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ImpoundmentOwnerID")> _
    Public Overridable Property ImpoundmentOwnerID() As Integer
        Get
            ' The getter returns the backing field as stored. The DefaultValue in the DBColumn
            ' attribute is not applied here, so the value read is whatever was last assigned.
            Return _ImpoundmentOwnerID
        End Get
        Set(ByVal value As Integer)
            ' This equality guard makes re-assigning the current value a no-op. For example, with
            ' 42 stored, setting 42 calls neither ValueChanged nor the event, while setting 43
            ' runs the rest of the setter.
            If _ImpoundmentOwnerID <> value Then
                ' ValueChanged is called before the field is overwritten, so it receives the real
                ' old value, and during the call the property still reads the old value. Moving
                ' this below the assignment would pass the new value in the old-value slot.
                Me.ValueChanged("ImpoundmentOwnerID", _ImpoundmentOwnerID, value)
                ' The field is stored whether or not _bSuppressDirty is set. That flag only
                ' decides whether the event below is raised.
                _ImpoundmentOwnerID = value
                ' When _bSuppressDirty is True, the value still changes and ValueChanged still
                ' runs, but no listener of ImpoundmentOwnerIDChanged is told.
                If Not _bSuppressDirty Then
                    ' The event is raised after the store, so a handler that reads
                    ' ImpoundmentOwnerID sees the new value. EventArgs.Empty carries no old or new
                    ' value, so handlers must read the property itself.
                    RaiseEvent ImpoundmentOwnerIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The lien holder ID is a separate column from the owner ID. Neither setter reads the other,
    ''' so the two may hold the same party or any Integer, including 0.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("PartyID of the Lien Holder")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the Lien Holder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ImpoundmentLienHolderID")> _
    Public Overridable Property ImpoundmentLienHolderID() As Integer
        Get
            Return _ImpoundmentLienHolderID
        End Get
        Set(ByVal value As Integer)
            ' The same guard applies as for the owner: only a different Integer reaches
            ' ValueChanged and the event.
            If _ImpoundmentLienHolderID <> value Then
                Me.ValueChanged("ImpoundmentLienHolderID", _ImpoundmentLienHolderID, value)
                _ImpoundmentLienHolderID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ImpoundmentLienHolderIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' VerdictDate is a DateTime value type, so it cannot hold Nothing. A date that is not set is
    ''' just whatever value the field holds.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date verdict was made")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date verdict was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerdictDate")> _
    Public Overridable Property VerdictDate() As DateTime
        Get
            Return _VerdictDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime inequality compares ticks only and ignores Kind. A Utc value with the same
            ' ticks as the stored Local value counts as unchanged, so it is not stored and the
            ' stored Kind stays.
            If _VerdictDate <> value Then
                Me.ValueChanged("VerdictDate", _VerdictDate, value)
                _VerdictDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent VerdictDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' IDISchool and ChildRestraintSchool are independent flags. Neither setter touches the other,
    ''' so both can be True at once.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates IDI School Election")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates IDI School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IDISchool")> _
    Public Overridable Property IDISchool() As Boolean
        Get
            Return _IDISchool
        End Get
        Set(ByVal value As Boolean)
            ' For example, with False stored, assigning True calls ValueChanged("IDISchool",
            ' False, True), stores True and raises IDISchoolChanged. Assigning False again later
            ' reverses that.
            If _IDISchool <> value Then
                Me.ValueChanged("IDISchool", _IDISchool, value)
                _IDISchool = value
                If Not _bSuppressDirty Then
                    RaiseEvent IDISchoolChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Boolean flag follows the same compare, record, store and notify sequence as IDISchool,
    ''' with no link to the other school election.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates Child Restraint School Election")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates Child Restraint School Election", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ChildRestraintSchool")> _
    Public Overridable Property ChildRestraintSchool() As Boolean
        Get
            Return _ChildRestraintSchool
        End Get
        Set(ByVal value As Boolean)
            If _ChildRestraintSchool <> value Then
                Me.ValueChanged("ChildRestraintSchool", _ChildRestraintSchool, value)
                _ChildRestraintSchool = value
                If Not _bSuppressDirty Then
                    RaiseEvent ChildRestraintSchoolChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue "((0))" is the database default expression recorded in the attribute. The
    ''' setter never applies it, so the property holds only what has been assigned.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' The creator ID can be overwritten like any other column. Nothing here stops a change
            ' after the first assignment.
            If _CreateByUserID <> value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue "(getdate())" is a database-side expression. This property does not stamp the
    ''' current time itself, so CreateDate holds only what a caller assigns.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' Re-setting the same instant is ignored, because DateTime equality compares ticks.
            If _CreateDate <> value Then
                Me.ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Other setters in this file do not update the modify stamps. Changing BookingNumber, for
    ''' example, leaves ModifyByUserID and ModifyDate as they were unless a caller also sets them.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ModifyDate is only as current as the last explicit assignment. Its "(getdate())" default
    ''' lives in the attribute, not in this code.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            If _ModifyDate <> value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' MaxLength is -1 here, and unlike the other string setters this one performs no length check,
    ''' so text of any length is accepted before trimming.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores any OBTS errors encountered by the CaseCharge entry.  If the case charge belongs to a case that is of a CourType that has the ValidateOBTS field set to false, then this field should never contain a value.")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Stores any OBTS errors encountered by the CaseCharge entry.  If the case charge belongs to a case that is of a CourType that has the ValidateOBTS field set to false, then this field should never contain a value.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OBTSErrorMessages")> _
    Public Overridable Property OBTSErrorMessages() As String
        Get
            Return _OBTSErrorMessages
        End Get
        Set(ByVal value As String)
            ' The comparison uses the untrimmed value. With "E1" stored, assigning "E1 " differs,
            ' so ValueChanged receives "E1 ", the field stays "E1" after Trim, and
            ' OBTSErrorMessagesChanged still fires.
            If _OBTSErrorMessages <> value Then
                If value Is Nothing Then value = String.Empty
                ' ValueChanged receives the value after the Nothing-to-empty step but before the
                ' trim, so leading or trailing spaces appear in what it records.
                Me.ValueChanged("OBTSErrorMessages", _OBTSErrorMessages, value)
                ' Nothing clears the text as "" does. VB string comparison treats Nothing as
                ' equal to "", and a differing Nothing was turned into "" above.
                _OBTSErrorMessages = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSErrorMessagesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any Integer. It does not check that the ID belongs to a party of a
    ''' particular type.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Foreign key to tblParty that maps to a party of type JUDGE.  Stores the disposition judge for the case charge Court Phase.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblParty that maps to a party of type JUDGE.  Stores the disposition judge for the case charge Court Phase.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DispositionJudgeID")> _
    Public Overridable Property DispositionJudgeID() As Integer
        Get
            Return _DispositionJudgeID
        End Get
        Set(ByVal value As Integer)
            ' Only an actual change reaches ValueChanged and DispositionJudgeIDChanged. Assigning
            ' the current judge ID again does nothing.
            If _DispositionJudgeID <> value Then
                Me.ValueChanged("DispositionJudgeID", _DispositionJudgeID, value)
                _DispositionJudgeID = value
                If Not _bSuppressDirty Then
                    RaiseEvent DispositionJudgeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' No range check is applied, so zero and negative hour counts are stored as given.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Stores the amount of hours to be listed and input  with the sentencing information of court ordered Traffic School.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentencingSchoolHours")> _
    Public Overridable Property SentencingSchoolHours() As Integer
        Get
            Return _SentencingSchoolHours
        End Get
        Set(ByVal value As Integer)
            If _SentencingSchoolHours <> value Then
                Me.ValueChanged("SentencingSchoolHours", _SentencingSchoolHours, value)
                _SentencingSchoolHours = value
                If Not _bSuppressDirty Then
                    RaiseEvent SentencingSchoolHoursChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' DisposedByID is independent of DispositionJudgeID. Setting one never changes the other.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Person who disposed the charge")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Person who disposed the charge", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisposedByID")> _
    Public Overridable Property DisposedByID() As Integer
        Get
            Return _DisposedByID
        End Get
        Set(ByVal value As Integer)
            If _DisposedByID <> value Then
                Me.ValueChanged("DisposedByID", _DisposedByID, value)
                _DisposedByID = value
                If Not _bSuppressDirty Then
                    RaiseEvent DisposedByIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The BookingNumber setter throws for values over 50 characters. The limit matches MaxLength
    ''' in the attribute.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("BookingNumber for charge in jail system.")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="BookingNumber for charge in jail system.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
    Public Overridable Property BookingNumber() As String
        Get
            Return _BookingNumber
        End Get
        Set(ByVal value As String)
            ' VB string inequality treats Nothing as "". If the field holds Nothing and "" is
            ' assigned, this is a no-op and the field keeps Nothing.
            If _BookingNumber <> value Then
                If value Is Nothing Then value = String.Empty
                ' The length is checked before the trim. For example, 48 characters plus 3
                ' trailing spaces is 51 and throws, even though the trimmed text would fit. The
                ' exception carries the value, the limit 50, the table name and
                ' GetCurrentMethod.Name, which inside a setter is "set_BookingNumber". It is
                ' thrown before ValueChanged, so nothing is recorded and the old value stays.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("BookingNumber", _BookingNumber, value)
                ' Leading and trailing spaces are removed when the value is stored. As with
                ' OBTSErrorMessages, an assignment that differs only in padding still reaches
                ' ValueChanged and raises the event.
                _BookingNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent BookingNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' RefNumber is a separate 50-character column with the same rules as BookingNumber. Neither
    ''' setter changes the other.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Refnumber used to match charge in jail system.")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Refnumber used to match charge in jail system.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RefNumber")> _
    Public Overridable Property RefNumber() As String
        Get
            Return _RefNumber
        End Get
        Set(ByVal value As String)
            If _RefNumber <> value Then
                If value Is Nothing Then value = String.Empty
                ' This is the same pre-trim length test: a 51-character value throws before
                ' anything is recorded, and the exception names "set_RefNumber".
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("RefNumber", _RefNumber, value)
                _RefNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent RefNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Obsolete attribute makes any code that references this property get a compile-time
    ''' warning. At run time the property behaves exactly like the other string columns.
    ''' </summary>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CommunityControlLengthCode")> _
    Public Overridable Property CommunityControlLengthCode() As String
        Get
            Return _CommunityControlLengthCode
        End Get
        Set(ByVal value As String)
            If _CommunityControlLengthCode <> value Then
                If value Is Nothing Then value = String.Empty
                ' The 50-character limit is enforced on the untrimmed value, as in BookingNumber.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CommunityControlLengthCode", _CommunityControlLengthCode, value)
                _CommunityControlLengthCode = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommunityControlLengthCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' This property is also marked Obsolete. The DateTime setter is otherwise identical to the
    ''' non-obsolete date columns.
    ''' </summary>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProbationStartDate")> _
    Public Overridable Property ProbationStartDate() As DateTime
        Get
            Return _ProbationStartDate
        End Get
        Set(ByVal value As DateTime)
            If _ProbationStartDate <> value Then
                Me.ValueChanged("ProbationStartDate", _ProbationStartDate, value)
                _ProbationStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ConfinementStartDate has no relation checked against ProbationStartDate or any other date
    ''' here. Any DateTime is accepted.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Confinement start date")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Confinement start date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ConfinementStartDate")> _
    Public Overridable Property ConfinementStartDate() As DateTime
        Get
            Return _ConfinementStartDate
        End Get
        Set(ByVal value As DateTime)
            If _ConfinementStartDate <> value Then
                Me.ValueChanged("ConfinementStartDate", _ConfinementStartDate, value)
                _ConfinementStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' This Obsolete Boolean still records changes through ValueChanged and raises
    ''' WaivedAttorneyChanged like the other flags.
    ''' </summary>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="WaivedAttorney")> _
    Public Overridable Property WaivedAttorney() As Boolean
        Get
            Return _WaivedAttorney
        End Get
        Set(ByVal value As Boolean)
            If _WaivedAttorney <> value Then
                Me.ValueChanged("WaivedAttorney", _WaivedAttorney, value)
                _WaivedAttorney = value
                If Not _bSuppressDirty Then
                    RaiseEvent WaivedAttorneyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' MandateDate accepts any DateTime without ordering checks against VerdictDate or other dates.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("mandate date")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="mandate date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MandateDate")> _
    Public Overridable Property MandateDate() As DateTime
        Get
            Return _MandateDate
        End Get
        Set(ByVal value As DateTime)
            If _MandateDate <> value Then
                Me.ValueChanged("MandateDate", _MandateDate, value)
                _MandateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent MandateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Decimal equality ignores scale. With 100.0 stored, assigning 100.00 counts as equal, so
    ''' nothing is recorded and the stored scale is kept. The setter does no rounding to the four
    ''' decimal places of a money column.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Amount of bond required to appeal case.")> _
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of bond required to appeal case.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AppealBondAmount")> _
    Public Overridable Property AppealBondAmount() As Decimal
        Get
            Return _AppealBondAmount
        End Get
        Set(ByVal value As Decimal)
            ' Any Decimal passes, including zero and negative amounts. Only a numeric difference
            ' triggers ValueChanged and the event.
            If _AppealBondAmount <> value Then
                Me.ValueChanged("AppealBondAmount", _AppealBondAmount, value)
                _AppealBondAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent AppealBondAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike AppealBondAmount, this attribute lists no database default. In memory, both amounts
    ''' hold whatever was last assigned.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Amount of bond required for amend.")> _
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of bond required for amend.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmendedBondAmount")> _
    Public Overridable Property AmendedBondAmount() As Decimal
        Get
            Return _AmendedBondAmount
        End Get
        Set(ByVal value As Decimal)
            If _AmendedBondAmount <> value Then
                Me.ValueChanged("AmendedBondAmount", _AmendedBondAmount, value)
                _AmendedBondAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent AmendedBondAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' DirectFiling is a plain flag. Setting it does not change any other column in this file.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the prosecutor has direct filed this charge (started in prosecutor phase...no initial phase)")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the prosecutor has direct filed this charge (started in prosecutor phase...no initial phase)", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DirectFiling")> _
    Public Overridable Property DirectFiling() As Boolean
        Get
            Return _DirectFiling
        End Get
        Set(ByVal value As Boolean)
            If _DirectFiling <> value Then
                Me.ValueChanged("DirectFiling", _DirectFiling, value)
                _DirectFiling = value
                If Not _bSuppressDirty Then
                    RaiseEvent DirectFilingChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The restitution amount is stored as given with no sign or range check. As with the other
    ''' Decimal columns, a change of scale alone is ignored.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("RestitutionAmount not collected in this system but is still reportable.  ")> _
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="RestitutionAmount not collected in this system but is still reportable.  ", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmountSentencing")> _
    Public Overridable Property RestitutionAmountSentencing() As Decimal
        Get
            Return _RestitutionAmountSentencing
        End Get
        Set(ByVal value As Decimal)
            If _RestitutionAmountSentencing <> value Then
                Me.ValueChanged("RestitutionAmountSentencing", _RestitutionAmountSentencing, value)
                _RestitutionAmountSentencing = value
                If Not _bSuppressDirty Then
                    RaiseEvent RestitutionAmountSentencingChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' ComplaintNumber allows up to 100 characters, twice the limit of the jail reference columns.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Complaint number for the charge")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Complaint number for the charge", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComplaintNumber")> _
    Public Overridable Property ComplaintNumber() As String
        Get
            Return _ComplaintNumber
        End Get
        Set(ByVal value As String)
            If _ComplaintNumber <> value Then
                If value Is Nothing Then value = String.Empty
                ' For example, a 101-character value throws MaxLengthExceededException with limit
                ' 100, including when the extra characters are trailing spaces that Trim would
                ' remove.
                If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ComplaintNumber", _ComplaintNumber, value)
                _ComplaintNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ComplaintNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The points are stored as assigned. The setter looks up nothing and applies no cap or range,
    ''' so zero and negative values are accepted.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Driver's license points awarded for this charge (by judge's discretion, may be different from tblstatute.chargepoints)")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Driver's license points awarded for this charge (by judge's discretion, may be different from tblstatute.chargepoints)", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChargePoints")> _
    Public Overridable Property ChargePoints() As Integer
        Get
            Return _ChargePoints
        End Get
        Set(ByVal value As Integer)
            If _ChargePoints <> value Then
                Me.ValueChanged("ChargePoints", _ChargePoints, value)
                _ChargePoints = value
                If Not _bSuppressDirty Then
                    RaiseEvent ChargePointsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The suspension start and end are independent setters. An end date earlier than the start is
    ''' accepted, because neither setter reads the other.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Start of DL suspension")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Start of DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLSuspensionStartDate")> _
    Public Overridable Property DLSuspensionStartDate() As DateTime
        Get
            Return _DLSuspensionStartDate
        End Get
        Set(ByVal value As DateTime)
            If _DLSuspensionStartDate <> value Then
                Me.ValueChanged("DLSuspensionStartDate", _DLSuspensionStartDate, value)
                _DLSuspensionStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent DLSuspensionStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting the end date does not touch the start date. A caller changing both gets two separate
    ''' ValueChanged calls and two events.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("End of DL suspension")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End of DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLSuspensionEndDate")> _
    Public Overridable Property DLSuspensionEndDate() As DateTime
        Get
            Return _DLSuspensionEndDate
        End Get
        Set(ByVal value As DateTime)
            If _DLSuspensionEndDate <> value Then
                Me.ValueChanged("DLSuspensionEndDate", _DLSuspensionEndDate, value)
                _DLSuspensionEndDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent DLSuspensionEndDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The modified-suspension dates are a separate pair from DLSuspensionStartDate and
    ''' DLSuspensionEndDate. Changing one pair leaves the other unchanged.
    ''' </summary>
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("start of modified DL suspension")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="start of modified DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLModifySuspensionStartDate")> _
    Public Overridable Property DLModifySuspensionStartDate() As DateTime
        Get
            Return _DLModifySuspensionStartDate
        End Get
        Set(ByVal value As DateTime)
            If _DLModifySuspensionStartDate <> value Then
                Me.ValueChanged("DLModifySuspensionStartDate", _DLModifySuspensionStartDate, value)
                _DLModifySuspensionStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent DLModifySuspensionStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("End of modified DL suspension")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="End of modified DL suspension", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DLModifySuspensionEndDate")> _
    Public Overridable Property DLModifySuspensionEndDate() As DateTime
        Get
            Return _DLModifySuspensionEndDate
        End Get
        Set(ByVal value As DateTime)
            ' The last column follows the same sequence: the tick comparison, then ValueChanged
            ' with the old and new value, the store, and the event unless _bSuppressDirty is set.
            If _DLModifySuspensionEndDate <> value Then
                Me.ValueChanged("DLModifySuspensionEndDate", _DLModifySuspensionEndDate, value)
                _DLModifySuspensionEndDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent DLModifySuspensionEndDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class
