Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseParty: one field per column that cCaseParty and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseParty", _
              "tblCaseParty", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseParty", _
              CollectionClassName:="cCaseParties", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseParty Table")> _
Public MustInherit Class cBaseCaseParty
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing when the constructor got Nothing or GlobalsShared; GlobalClass then answers
    ''' with the shared instance, but the child-collection getters below pass this raw field on,
    ''' Nothing included.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' One field backs both ID and CasePartyID, and its value is the filter bound into every
    ''' child-collection query in this class.
    ''' </summary>
    Protected _CasePartyID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _CaseID As Integer = 0
    ''' <summary>
    ''' The string columns start as String.Empty rather than Nothing, so a fresh row reads "" for
    ''' each of them until something is assigned.
    ''' </summary>
    Protected _CasePartyType As String = String.Empty
    Protected _ExaminingDoctorPartyID As Integer = 0
    Protected _ExaminingPsychiatristPartyID As Integer = 0
    Protected _ExaminingNeutralPartyPartyID As Integer = 0
    Protected _CasePartyStatus As String = String.Empty
    Protected _CasePartySubType As String = String.Empty
    Protected _CasePartyTypeID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' The date columns start at Date.MinValue, and their setters compare against it, so assigning
    ''' Date.MinValue to a fresh row records no change.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _DeactivateDate As Date = Date.MinValue
    Protected _DisplayPartyNameID As Integer = 0
    Protected _DispositionCode As String = String.Empty
    Protected _DispositionDate As Date = Date.MinValue
    Protected _DispositionJudgeID As Integer = 0
    Protected _OriginalPartyID As Integer = 0
    Protected _ParentCasePartyID As Integer = 0
    ''' <summary>
    ''' Int16 matches the smallint column declared on PartySecurity, which limits values to -32768
    ''' through 32767.
    ''' </summary>
    Protected _PartySecurity As Int16 = 0
    Protected _PartySequence As Integer = 0
    Protected _VotingPrivilegesRevokedDate As Date = Date.MinValue
    Protected _VotingPrivilegesRestoredDate As Date = Date.MinValue
    Protected _ExaminingPsychiatristAssignedDate As Date = Date.MinValue
    Protected _ExaminingNuetralPartyAssignedDate As Date = Date.MinValue
    Protected _ExaminingDoctorAssignedDate As Date = Date.MinValue
    Protected _DrivingPrivilegesRevokedDate As Date = Date.MinValue
    Protected _DrivingPrivilegesRestoredDate As Date = Date.MinValue
    Protected _PartyAlertCode As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Settles _GlobalClass and _DB_ before Init runs: Nothing or the shared instance leaves the
    ''' field untouched, and anything else is stored on this row.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' Uses the base parameterless constructor, so _GlobalClass stays Nothing and GlobalClass
    ''' resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseParties() As cCaseParties
        Get
            ' CType yields Nothing when the row sits in no collection, and it throws
            ' InvalidCastException if ParentCollection is some other collection type.
            Return CType(Me.ParentCollection, cCaseParties)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Writing ID stores straight into _CasePartyID and skips ValueChanged and
            ' CasePartyIDChanged, unlike assigning CasePartyID.
            _CasePartyID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartyID" field changes.</summary>
    Public Event CasePartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CasePartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID")> _
    Public Overridable Property CasePartyID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' When the value is unchanged the whole block is skipped, so only a real change is
            ' reported.
            If _CasePartyID <> Value Then
                ' ValueChanged sees the old value before the field is overwritten, e.g.
                ' ("CasePartyID", 0, 17) when a new row receives key 17.
                Me.ValueChanged("CasePartyID", _CasePartyID, Value)
                ' Child collections already cached keep the rows fetched under the previous key;
                ' changing CasePartyID does not reload them.
                _CasePartyID = Value
                ' While _bSuppressDirty is True the value and the ValueChanged call still happen;
                ' only CasePartyIDChanged is held back.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Integers compare by value, so going from 0 to 5 and back to 0 produces two
            ' ValueChanged calls and two events, not a net cancel.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                ' The event is withheld under _bSuppressDirty, but ValueChanged has already been
                ' called by this point.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseID" field changes.</summary>
    Public Event CaseIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' CaseID is stored as given; no check here ties it to an existing case or to
            ' ParentCaseParties.
            If _CaseID <> Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                ' The event is raised after _CaseID holds the new value, so handlers that read
                ' CaseID see the new value.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartyType" field changes.</summary>
    Public Event CasePartyTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CasePartyType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CasePartyType")> _
    Public Overridable Property CasePartyType() As String
        Get
            Return _CasePartyType
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning Nothing while the
            ' field holds String.Empty records nothing and the field keeps "".
            If _CasePartyType <> Value Then
                Me.ValueChanged("CasePartyType", _CasePartyType, Value)
                ' Nothing in this setter trims the value or checks it against MaxLength 255; a
                ' longer string is stored as given.
                _CasePartyType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartyTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingDoctorPartyID" field changes.</summary>
    Public Event ExaminingDoctorPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ExaminingDoctorPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExaminingDoctorPartyID")> _
    Public Overridable Property ExaminingDoctorPartyID() As Integer
        Get
            Return _ExaminingDoctorPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted, including 0 and negatives; nothing here checks that a party
            ' with this ID exists.
            If _ExaminingDoctorPartyID <> Value Then
                Me.ValueChanged("ExaminingDoctorPartyID", _ExaminingDoctorPartyID, Value)
                _ExaminingDoctorPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingDoctorPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingPsychiatristPartyID" field changes.</summary>
    Public Event ExaminingPsychiatristPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ExaminingPsychiatristPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExaminingPsychiatristPartyID")> _
    Public Overridable Property ExaminingPsychiatristPartyID() As Integer
        Get
            Return _ExaminingPsychiatristPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Reassigning the same ID, such as after a reload, leaves the row untouched because
            ' equal values skip the block.
            If _ExaminingPsychiatristPartyID <> Value Then
                Me.ValueChanged("ExaminingPsychiatristPartyID", _ExaminingPsychiatristPartyID, Value)
                _ExaminingPsychiatristPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingPsychiatristPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingNeutralPartyPartyID" field changes.</summary>
    Public Event ExaminingNeutralPartyPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ExaminingNeutralPartyPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExaminingNeutralPartyPartyID")> _
    Public Overridable Property ExaminingNeutralPartyPartyID() As Integer
        Get
            Return _ExaminingNeutralPartyPartyID
        End Get
        Set(ByVal Value As Integer)
            If _ExaminingNeutralPartyPartyID <> Value Then
                ' The name passed to ValueChanged is the same text as the property and its
                ' ColumnName, so a rename has to change all three together.
                Me.ValueChanged("ExaminingNeutralPartyPartyID", _ExaminingNeutralPartyPartyID, Value)
                _ExaminingNeutralPartyPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingNeutralPartyPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartyStatus" field changes.</summary>
    Public Event CasePartyStatusChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CasePartyStatus", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CasePartyStatus")> _
    Public Overridable Property CasePartyStatus() As String
        Get
            Return _CasePartyStatus
        End Get
        Set(ByVal Value As String)
            ' The comparison is by text, not by reference, so a different String object with the
            ' same characters counts as unchanged.
            If _CasePartyStatus <> Value Then
                Me.ValueChanged("CasePartyStatus", _CasePartyStatus, Value)
                _CasePartyStatus = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartyStatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartySubType" field changes.</summary>
    Public Event CasePartySubTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CasePartySubType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CasePartySubType")> _
    Public Overridable Property CasePartySubType() As String
        Get
            Return _CasePartySubType
        End Get
        Set(ByVal Value As String)
            ' Assigning Nothing when the field holds text is a change: ValueChanged gets the old
            ' text, and the field then holds Nothing rather than String.Empty.
            If _CasePartySubType <> Value Then
                Me.ValueChanged("CasePartySubType", _CasePartySubType, Value)
                _CasePartySubType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartySubTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartyTypeID" field changes.</summary>
    Public Event CasePartyTypeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CasePartyTypeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyTypeID")> _
    Public Overridable Property CasePartyTypeID() As Integer
        Get
            Return _CasePartyTypeID
        End Get
        Set(ByVal Value As Integer)
            ' CasePartyTypeID and CasePartyType are separate columns; setting one here never
            ' updates the other.
            If _CasePartyTypeID <> Value Then
                Me.ValueChanged("CasePartyTypeID", _CasePartyTypeID, Value)
                _CasePartyTypeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartyTypeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateByUserID" field changes.</summary>
    Public Event CreateByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CreateByUserID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Filled only when assigned; nothing in this class sets it automatically when the row
            ' is created.
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateDate" field changes.</summary>
    Public Event CreateDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="CreateDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares ticks, so two values that differ by a single millisecond
            ' count as a change.
            If _CreateDate <> Value Then
                ' For a fresh row, the old value passed to ValueChanged is Date.MinValue.
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DeactivateDate" field changes.</summary>
    Public Event DeactivateDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DeactivateDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DeactivateDate")> _
    Public Overridable Property DeactivateDate() As Date
        Get
            Return _DeactivateDate
        End Get
        Set(ByVal Value As Date)
            ' Like every Date field here, it has no Nothing state; an unassigned value reads as
            ' Date.MinValue.
            If _DeactivateDate <> Value Then
                Me.ValueChanged("DeactivateDate", _DeactivateDate, Value)
                _DeactivateDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DeactivateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisplayPartyNameID" field changes.</summary>
    Public Event DisplayPartyNameIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="DisplayPartyNameID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayPartyNameID")> _
    Public Overridable Property DisplayPartyNameID() As Integer
        Get
            Return _DisplayPartyNameID
        End Get
        Set(ByVal Value As Integer)
            ' Compared and stored as a plain Integer; no name row is looked up or loaded here.
            If _DisplayPartyNameID <> Value Then
                Me.ValueChanged("DisplayPartyNameID", _DisplayPartyNameID, Value)
                _DisplayPartyNameID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DisplayPartyNameIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DispositionCode" field changes.</summary>
    Public Event DispositionCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DispositionCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DispositionCode")> _
    Public Overridable Property DispositionCode() As String
        Get
            Return _DispositionCode
        End Get
        Set(ByVal Value As String)
            ' Stored as free text; no list of allowed codes is checked in this setter.
            If _DispositionCode <> Value Then
                Me.ValueChanged("DispositionCode", _DispositionCode, Value)
                _DispositionCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DispositionCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DispositionDate" field changes.</summary>
    Public Event DispositionDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DispositionDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DispositionDate")> _
    Public Overridable Property DispositionDate() As Date
        Get
            Return _DispositionDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality ignores Kind, so a Utc value and a Local value with the same ticks
            ' compare equal, and the Kind already stored is kept.
            If _DispositionDate <> Value Then
                Me.ValueChanged("DispositionDate", _DispositionDate, Value)
                _DispositionDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DispositionDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DispositionJudgeID" field changes.</summary>
    Public Event DispositionJudgeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="DispositionJudgeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DispositionJudgeID")> _
    Public Overridable Property DispositionJudgeID() As Integer
        Get
            Return _DispositionJudgeID
        End Get
        Set(ByVal Value As Integer)
            ' The judge ID is accepted as given, and 0 is the starting value on a fresh row.
            If _DispositionJudgeID <> Value Then
                Me.ValueChanged("DispositionJudgeID", _DispositionJudgeID, Value)
                _DispositionJudgeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DispositionJudgeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OriginalPartyID" field changes.</summary>
    Public Event OriginalPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="OriginalPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OriginalPartyID")> _
    Public Overridable Property OriginalPartyID() As Integer
        Get
            Return _OriginalPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Independent of PartyID; changing one never touches the other.
            If _OriginalPartyID <> Value Then
                Me.ValueChanged("OriginalPartyID", _OriginalPartyID, Value)
                _OriginalPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OriginalPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ParentCasePartyID" field changes.</summary>
    Public Event ParentCasePartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ParentCasePartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ParentCasePartyID")> _
    Public Overridable Property ParentCasePartyID() As Integer
        Get
            Return _ParentCasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Just a stored column value: unlike ParentCaseParties it does not resolve to an
            ' object, and nothing here loads the referenced row.
            If _ParentCasePartyID <> Value Then
                Me.ValueChanged("ParentCasePartyID", _ParentCasePartyID, Value)
                _ParentCasePartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ParentCasePartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartySecurity" field changes.</summary>
    Public Event PartySecurityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int16, PrimaryKey:=False, Description:="PartySecurity", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="PartySecurity")> _
    Public Overridable Property PartySecurity() As Int16
        Get
            Return _PartySecurity
        End Get
        Set(ByVal Value As Int16)
            ' Callers converting from Integer must stay in range, since CShort(40000) throws
            ' OverflowException before this setter is reached.
            If _PartySecurity <> Value Then
                Me.ValueChanged("PartySecurity", _PartySecurity, Value)
                _PartySecurity = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartySecurityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartySequence" field changes.</summary>
    Public Event PartySequenceChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartySequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartySequence")> _
    Public Overridable Property PartySequence() As Integer
        Get
            Return _PartySequence
        End Get
        Set(ByVal Value As Integer)
            ' Nothing here renumbers other rows or detects duplicates, so two rows can hold the
            ' same PartySequence.
            If _PartySequence <> Value Then
                Me.ValueChanged("PartySequence", _PartySequence, Value)
                _PartySequence = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartySequenceChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "VotingPrivilegesRevokedDate" field changes.</summary>
    Public Event VotingPrivilegesRevokedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="VotingPrivilegesRevokedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VotingPrivilegesRevokedDate")> _
    Public Overridable Property VotingPrivilegesRevokedDate() As Date
        Get
            Return _VotingPrivilegesRevokedDate
        End Get
        Set(ByVal Value As Date)
            ' Revoked and restored dates are set independently; the setters do not check that one
            ' comes after the other.
            If _VotingPrivilegesRevokedDate <> Value Then
                Me.ValueChanged("VotingPrivilegesRevokedDate", _VotingPrivilegesRevokedDate, Value)
                _VotingPrivilegesRevokedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent VotingPrivilegesRevokedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "VotingPrivilegesRestoredDate" field changes.</summary>
    Public Event VotingPrivilegesRestoredDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="VotingPrivilegesRestoredDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VotingPrivilegesRestoredDate")> _
    Public Overridable Property VotingPrivilegesRestoredDate() As Date
        Get
            Return _VotingPrivilegesRestoredDate
        End Get
        Set(ByVal Value As Date)
            ' A restored date earlier than the revoked date is stored without complaint.
            If _VotingPrivilegesRestoredDate <> Value Then
                Me.ValueChanged("VotingPrivilegesRestoredDate", _VotingPrivilegesRestoredDate, Value)
                _VotingPrivilegesRestoredDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent VotingPrivilegesRestoredDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingPsychiatristAssignedDate" field changes.</summary>
    Public Event ExaminingPsychiatristAssignedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ExaminingPsychiatristAssignedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExaminingPsychiatristAssignedDate")> _
    Public Overridable Property ExaminingPsychiatristAssignedDate() As Date
        Get
            Return _ExaminingPsychiatristAssignedDate
        End Get
        Set(ByVal Value As Date)
            ' Compared by ticks like the other dates, so only an actual time difference raises
            ' PsychiatristAssignedDate changes.
            If _ExaminingPsychiatristAssignedDate <> Value Then
                Me.ValueChanged("ExaminingPsychiatristAssignedDate", _ExaminingPsychiatristAssignedDate, Value)
                _ExaminingPsychiatristAssignedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingPsychiatristAssignedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingNuetralPartyAssignedDate" field changes.</summary>
    Public Event ExaminingNuetralPartyAssignedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ExaminingNuetralPartyAssignedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExaminingNuetralPartyAssignedDate")> _
    Public Overridable Property ExaminingNuetralPartyAssignedDate() As Date
        Get
            Return _ExaminingNuetralPartyAssignedDate
        End Get
        Set(ByVal Value As Date)
            If _ExaminingNuetralPartyAssignedDate <> Value Then
                ' The literal passed to ValueChanged is spelled exactly like the property and its
                ' ColumnName, and must stay identical to them.
                Me.ValueChanged("ExaminingNuetralPartyAssignedDate", _ExaminingNuetralPartyAssignedDate, Value)
                _ExaminingNuetralPartyAssignedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingNuetralPartyAssignedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ExaminingDoctorAssignedDate" field changes.</summary>
    Public Event ExaminingDoctorAssignedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ExaminingDoctorAssignedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExaminingDoctorAssignedDate")> _
    Public Overridable Property ExaminingDoctorAssignedDate() As Date
        Get
            Return _ExaminingDoctorAssignedDate
        End Get
        Set(ByVal Value As Date)
            ' The assigned date is not linked to ExaminingDoctorPartyID; setting one leaves the
            ' other unchanged.
            If _ExaminingDoctorAssignedDate <> Value Then
                Me.ValueChanged("ExaminingDoctorAssignedDate", _ExaminingDoctorAssignedDate, Value)
                _ExaminingDoctorAssignedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ExaminingDoctorAssignedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DrivingPrivilegesRevokedDate" field changes.</summary>
    Public Event DrivingPrivilegesRevokedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DrivingPrivilegesRevokedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DrivingPrivilegesRevokedDate")> _
    Public Overridable Property DrivingPrivilegesRevokedDate() As Date
        Get
            Return _DrivingPrivilegesRevokedDate
        End Get
        Set(ByVal Value As Date)
            ' Unassigned reads as Date.MinValue, the same value a caller would have to assign to
            ' clear it.
            If _DrivingPrivilegesRevokedDate <> Value Then
                Me.ValueChanged("DrivingPrivilegesRevokedDate", _DrivingPrivilegesRevokedDate, Value)
                _DrivingPrivilegesRevokedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DrivingPrivilegesRevokedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DrivingPrivilegesRestoredDate" field changes.</summary>
    Public Event DrivingPrivilegesRestoredDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DrivingPrivilegesRestoredDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DrivingPrivilegesRestoredDate")> _
    Public Overridable Property DrivingPrivilegesRestoredDate() As Date
        Get
            Return _DrivingPrivilegesRestoredDate
        End Get
        Set(ByVal Value As Date)
            ' Works on its own, like the voting pair; no ordering check against
            ' DrivingPrivilegesRevokedDate is made.
            If _DrivingPrivilegesRestoredDate <> Value Then
                Me.ValueChanged("DrivingPrivilegesRestoredDate", _DrivingPrivilegesRestoredDate, Value)
                _DrivingPrivilegesRestoredDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DrivingPrivilegesRestoredDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyAlertCode" field changes.</summary>
    Public Event PartyAlertCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PartyAlertCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyAlertCode")> _
    Public Overridable Property PartyAlertCode() As String
        Get
            Return _PartyAlertCode
        End Get
        Set(ByVal Value As String)
            ' A Nothing value and "" count as equal here, so clearing an already empty code raises
            ' no event.
            If _PartyAlertCode <> Value Then
                Me.ValueChanged("PartyAlertCode", _PartyAlertCode, Value)
                _PartyAlertCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyAlertCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    ''' <summary>
    ''' Nothing until CasePartyAlerts is first read; from then on that instance is returned until
    ''' Dispose clears it.
    ''' </summary>
    Protected _FKT_CasePartyAlerts As cCasePartyAlerts = Nothing

    <ForeignKeyTable("tblCasePartyAlert", "CasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyAlerts() As cCasePartyAlerts
        Get
            ' The query runs only once per row; later reads return the cached collection even if
            ' CasePartyID has changed since.
            If _FKT_CasePartyAlerts Is Nothing Then
                ' Receives the raw _GlobalClass, so a row that uses the shared global hands
                ' Nothing to the child.
                _FKT_CasePartyAlerts = New cCasePartyAlerts(_DB_, _GlobalClass)
                ' A row whose ID is 0 or below (e.g. new and unsaved) gets an empty collection
                ' without any query being run.
                If Me.ID > 0 Then
                    ' Column list and table name come from the child collection, so the SELECT
                    ' matches its own mapping.
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyAlerts.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyAlerts.GetTableName() + " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyAlerts.Load(dbCmd)
                    Catch
                        ' Clearing the cache before rethrowing makes the next read retry from
                        ' scratch instead of returning a partly loaded collection.
                        _FKT_CasePartyAlerts = Nothing
                        Throw
                    Finally
                        ' Finally disposes the command on both success and failure.
                        dbCmd.Dispose()
                    End Try
                End If
                ' ParentItem and InitChildClass run for loaded and empty collections alike, tying
                ' the child back to this row.
                _FKT_CasePartyAlerts.ParentItem = Me
                InitChildClass(_FKT_CasePartyAlerts)
            End If
            Return _FKT_CasePartyAlerts
        End Get
    End Property

    Protected _FKT_CasePartyAddresses As cCasePartyAddresses = Nothing

    <ForeignKeyTable("tblCasePartyAddress", "CasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyAddresses() As cCasePartyAddresses
        Get
            ' Same lazy pattern: the first read builds and caches the collection, and later reads
            ' return the cached one.
            If _FKT_CasePartyAddresses Is Nothing Then
                _FKT_CasePartyAddresses = New cCasePartyAddresses(_DB_, _GlobalClass)
                ' Unsaved rows (ID 0) skip the query and keep an empty address collection.
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyAddresses.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyAddresses.GetTableName() + " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyAddresses.Load(dbCmd)
                    Catch
                        ' Resetting to Nothing on failure lets a later read try the load again.
                        _FKT_CasePartyAddresses = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' The parent link is set even when no rows were loaded.
                _FKT_CasePartyAddresses.ParentItem = Me
                InitChildClass(_FKT_CasePartyAddresses)
            End If
            Return _FKT_CasePartyAddresses
        End Get
    End Property

    ''' <summary>
    ''' Cache for rows that point at this row through CasePartyID; it is kept apart from the cache
    ''' for RelatedCasePartyID below.
    ''' </summary>
    Protected _FKT_CasePartyRelationshipsByCasePartyID As cCasePartyRelationships = Nothing

    <ForeignKeyTable("tblCasePartyRelationship", "CasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyRelationshipsByCasePartyID() As cCasePartyRelationships
        Get
            If _FKT_CasePartyRelationshipsByCasePartyID Is Nothing Then
                _FKT_CasePartyRelationshipsByCasePartyID = New cCasePartyRelationships(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' Filters tblCasePartyRelationship on CasePartyID, the side of the
                    ' relationship this row owns.
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyRelationshipsByCasePartyID.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyRelationshipsByCasePartyID.GetTableName() + " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyRelationshipsByCasePartyID.Load(dbCmd)
                    Catch
                        ' A failed load leaves the cache empty so the exception does not leave a
                        ' stale collection behind.
                        _FKT_CasePartyRelationshipsByCasePartyID = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' Links the relationships back to this row before InitChildClass runs.
                _FKT_CasePartyRelationshipsByCasePartyID.ParentItem = Me
                InitChildClass(_FKT_CasePartyRelationshipsByCasePartyID)
            End If
            Return _FKT_CasePartyRelationshipsByCasePartyID
        End Get
    End Property

    ''' <summary>
    ''' Same collection type as the field above but a separate cache; the two sets of rows are never
    ''' merged.
    ''' </summary>
    Protected _FKT_CasePartyRelationshipsByRelatedCasePartyID As cCasePartyRelationships = Nothing

    <ForeignKeyTable("tblCasePartyRelationship", "RelatedCasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose RelatedCasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyRelationshipsByRelatedCasePartyID() As cCasePartyRelationships
        Get
            If _FKT_CasePartyRelationshipsByRelatedCasePartyID Is Nothing Then
                _FKT_CasePartyRelationshipsByRelatedCasePartyID = New cCasePartyRelationships(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    ' Filters on RelatedCasePartyID instead, binding this row's CasePartyID under
                    ' the parameter name @RelatedCasePartyID.
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyRelationshipsByRelatedCasePartyID.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyRelationshipsByRelatedCasePartyID.GetTableName() + " WITH (NOLOCK) WHERE RelatedCasePartyID = @RelatedCasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    ' The parameter name must match the one in the SQL text, while its value is
                    ' still _CasePartyID.
                    dbCmd.Parameters.Add(MyBase._DB.Param("@RelatedCasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyRelationshipsByRelatedCasePartyID.Load(dbCmd)
                    Catch
                        ' Cleared before rethrowing, like the other child loaders.
                        _FKT_CasePartyRelationshipsByRelatedCasePartyID = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                _FKT_CasePartyRelationshipsByRelatedCasePartyID.ParentItem = Me
                InitChildClass(_FKT_CasePartyRelationshipsByRelatedCasePartyID)
            End If
            Return _FKT_CasePartyRelationshipsByRelatedCasePartyID
        End Get
    End Property

    Protected _FKT_CasePartyEmailAddresss As cCasePartyEmailAddresss = Nothing

    <ForeignKeyTable("tblCasePartyEmailAddress", "CasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyEmailAddresss() As cCasePartyEmailAddresss
        Get
            ' Cached after the first read; assigning a new CasePartyID later does not refresh it.
            If _FKT_CasePartyEmailAddresss Is Nothing Then
                _FKT_CasePartyEmailAddresss = New cCasePartyEmailAddresss(_DB_, _GlobalClass)
                ' Only a saved row (ID greater than 0) queries tblCasePartyEmailAddress.
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyEmailAddresss.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyEmailAddresss.GetTableName() + " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyEmailAddresss.Load(dbCmd)
                    Catch
                        ' Reset on failure so the next access tries again.
                        _FKT_CasePartyEmailAddresss = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                _FKT_CasePartyEmailAddresss.ParentItem = Me
                InitChildClass(_FKT_CasePartyEmailAddresss)
            End If
            Return _FKT_CasePartyEmailAddresss
        End Get
    End Property

    Protected _FKT_CasePartyAttributes As cCasePartyAttributes = Nothing

    <ForeignKeyTable("tblCasePartyAttribute", "CasePartyID", "tblCaseParty", "CasePartyID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose CasePartyID is this row's CasePartyID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasePartyAttributes() As cCasePartyAttributes
        Get
            ' Built on first access; rows added directly in the database afterwards do not show up
            ' in the cached collection.
            If _FKT_CasePartyAttributes Is Nothing Then
                _FKT_CasePartyAttributes = New cCasePartyAttributes(_DB_, _GlobalClass)
                ' New rows get an empty attribute collection without touching the database.
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_CasePartyAttributes.GetCSVListofDBFields() + " FROM " + _FKT_CasePartyAttributes.GetTableName() + " WITH (NOLOCK) WHERE CasePartyID = @CasePartyID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@CasePartyID", _CasePartyID))
                    Try
                        _FKT_CasePartyAttributes.Load(dbCmd)
                    Catch
                        ' A failed load leaves no half-filled cache behind.
                        _FKT_CasePartyAttributes = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' ParentItem is set before InitChildClass, the same order every child getter uses.
                _FKT_CasePartyAttributes.ParentItem = Me
                InitChildClass(_FKT_CasePartyAttributes)
            End If
            Return _FKT_CasePartyAttributes
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first, then the six child caches and the global reference are dropped;
    ''' reading a child property afterwards would start a new lazy load because its field is Nothing
    ''' again.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CasePartyAlerts = Nothing
        _FKT_CasePartyAddresses = Nothing
        _FKT_CasePartyRelationshipsByCasePartyID = Nothing
        _FKT_CasePartyRelationshipsByRelatedCasePartyID = Nothing
        _FKT_CasePartyEmailAddresss = Nothing
        _FKT_CasePartyAttributes = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
