Imports Microsoft.VisualBasic
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System

''' <summary>
''' This is the abstract row base for tblCaseEvidence. The attribute names cCaseEvidence as the
''' item class and cCaseEvidences as the collection class. ParentCaseEvidences casts to
''' cCaseEvidences, so that name and the cast have to agree.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseEvidence", _
 "Relates evidence to cases and stores the exhibit information.", _
 FENRIZATableInfo.eClassType.Row, FENRIZATableInfo.eCollectionOrItem.Item, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCaseEvidence", CollectionClassName:="cCaseEvidences", _
 IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 ComponentModel.Category("Foreign Parents"), _
 ComponentModel.Description("Relates evidence to cases and stores the " & _
 "exhibit information. - Individual Row Class for the tblCaseEvidence " & _
 "Table")> _
Public MustInherit Class cBaseCaseEvidence
    Inherits FENRIZABaseClassItem

#Region "Class Variables"

    'Class variable for the "GlobalClass"
    Protected _GlobalClass As cGlobal = Nothing

    'Class Variables
    Protected _CaseEvidenceID As Int32 = 0
    ''' <summary>
    ''' Integer fields start at 0, so assigning 0 to a new record is not a change. ValueChanged
    ''' is not called and no event fires.
    ''' </summary>
    Protected _CaseID As Int32 = 0
    Protected _EvidenceID As Int32 = 0
    ''' <summary>
    ''' String fields start as String.Empty. Because VB string comparison treats Nothing as "",
    ''' assigning either one to a fresh record is ignored.
    ''' </summary>
    Protected _Exhibit As String = String.Empty
    ''' <summary>
    ''' Date = Nothing is DateTime.MinValue. The getdate() defaults on CreateDate and ModifyDate
    ''' are column attributes only. Nothing in this class puts them into these fields, which
    ''' stay at DateTime.MinValue until set.
    ''' </summary>
    Protected _ExhibitDate As Date = Nothing
    Protected _ExhibitID As String = String.Empty
    Protected _ExhibitIDDate As Date = Nothing
    ''' <summary>
    ''' Boolean fields start False, so assigning False to a new record raises nothing.
    ''' </summary>
    Protected _Admitted As Boolean = False
    Protected _Description As String = String.Empty
    Protected _CaseEventID As Int32 = 0
    Protected _SubmitByCasePartyID As Int32 = 0
    Protected _SubmitFor As String = String.Empty
    Protected _Comment As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    Protected _Rejected As Boolean = False
    Protected _Objected As Boolean = False
    Protected _EvidenceStatus As String = String.Empty
    Protected _EvidenceHearingType As String = String.Empty

#End Region

#Region "New and Init"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' This falls back to GlobalsShared whenever no instance-specific cGlobal is
            ' stored, including after Dispose clears _GlobalClass.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    'New 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared cGlobal is never stored in _GlobalClass; GlobalClass reaches it through
        ' the fallback. _GlobalClass is therefore non-Nothing only for a distinct,
        ' caller-supplied cGlobal.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _
                _GlobalClass = pGlobal
        ' _DB_ follows the same rule: it is assigned only for a database that is not Nothing
        ' and is not DataBaseShared. Otherwise whatever MyBase.New left in place stays.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the base constructor and both reference assignments.
        Init()
    End Sub

    'New
    Public Sub New()
        ' This path leaves _GlobalClass as Nothing, so GlobalClass returns GlobalsShared. Both
        ' constructors call Init, so both end with the same table-specific setup.
        Init()
    End Sub

    ''' <summary>
    ''' The base defaults are applied first and the table-specific values after them. A base
    ''' value for the same member is therefore replaced here.
    ''' </summary>
    Public Overrides Sub Init()
        'Initialize Base Class Instance variables
        MyBase.Init()

        'Set table specific variables
        _HasChildTable = False

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Include properties that will return the parent collection.
    ''' such as public new ReadOnly property ParentHitBoxHitCollection()
    ''' as cHitBoxHitCollection
    '''     get
    '''         return m_ParentCollection
    '''     end get
    ''' end property in the cHitBoxHit(cBaseHitBoxHit) class.  Do not implement
    ''' in the cBaseHitBoxHit.</remarks>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), _
    ComponentModel.Browsable(False), ComponentModel.Description( _
     "Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseEvidences() As _
            cCaseEvidences
        Get
            ' When there is no parent collection, CType returns Nothing. If the parent is
            ' another collection type, it throws InvalidCastException.
            Return CType(ParentCollection, cCaseEvidences)
        End Get
    End Property

#Region "Base Class Implementations"

    ''' <summary>
    '''  The Identity value (ID) for this database record.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _CaseEvidenceID
        End Get
        Set(ByVal Value As Int32)
            ' ID uses the same field as CaseEvidenceID but writes it directly. It never calls
            ' ValueChanged and never raises CaseEvidenceIDChanged, whatever _bSuppressDirty
            ' is.
            _CaseEvidenceID = Value
        End Set
    End Property

#End Region

#Region "Individual Field Value Changed Events"

    ''' <summary>
    ''' Event fired when the value in the "CaseEvidenceID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseEvidenceID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CaseEvidenceIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "EvidenceID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""EvidenceID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event EvidenceIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Exhibit" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Exhibit"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ExhibitChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ExhibitDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ExhibitDate"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ExhibitDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ExhibitID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ExhibitID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ExhibitIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ExhibitIDDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ExhibitIDDate"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ExhibitIDDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Admitted" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Admitted"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event AdmittedChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Description" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseEventID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CaseEventID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CaseEventIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SubmitByCasePartyID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""SubmitByCasePartyID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event SubmitByCasePartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SubmitFor" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""SubmitFor"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event SubmitForChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Comment" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Comment"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CommentChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Rejected" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Rejected"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event RejectedChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Objected" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""Objected"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event ObjectedChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "EvidenceStatus" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""EvidenceStatus"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event EvidenceStatusChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "EvidenceHearingType" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""EvidenceHearingType"" property changes."), _
     ComponentModel.Category("Field Change Events")> _
    Public Event EvidenceHearingTypeChanged As EventHandler

#End Region

#Region "Individual Field Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
        Description:="Primary Key ID Identity field for tblCaseEvidence", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEvidenceID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Primary Key ID Identity field for " & _
     "tblCaseEvidence")> _
    Public Overridable Property [CaseEvidenceID]() As Int32
        Get
            Return _CaseEvidenceID
        End Get
        Set(ByVal Value As Int32)
            ' ValueChanged has to run while the field still holds the old value, because the
            ' field is what it receives as the previous value. Assigning first would report
            ' the new value as the old one. The per-field event is raised after the
            ' assignment, so handlers read the new value. ValueChanged always runs, but the
            ' event fires only while _bSuppressDirty is False.
            If _CaseEvidenceID <> Value Then

                'Raise the value changed event
                ValueChanged("CaseEvidenceID", _CaseEvidenceID, Value)

                'set the new value
                _CaseEvidenceID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CaseEvidenceIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="ID from tblCase to which this record is related", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("ID from tblCase to which this record is related")> _
    Public Overridable Property [CaseID]() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            If _CaseID <> Value Then

                'Raise the value changed event
                ValueChanged("CaseID", _CaseID, Value)

                'set the new value
                _CaseID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="ID from tblEvidence to which this record is related", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EvidenceID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("ID from tblEvidence to which this record" & _
     " is related")> _
    Public Overridable Property [EvidenceID]() As Int32
        Get
            Return _EvidenceID
        End Get
        Set(ByVal Value As Int32)
            If _EvidenceID <> Value Then

                'Raise the value changed event
                ValueChanged("EvidenceID", _EvidenceID, Value)

                'set the new value
                _EvidenceID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent EvidenceIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Exhibit identifier", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Exhibit"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Exhibit identifier")> _
    Public Overridable Property [Exhibit]() As [String]
        Get
            Return _Exhibit
        End Get
        Set(ByVal Value As [String])
            ' The test compares the stored value with the value as passed, before trimming.
            ' Assigning "A " when "A" is stored counts as a change: ValueChanged receives "A"
            ' and "A ", ExhibitChanged fires, and the stored value stays "A". VB string
            ' comparison treats Nothing and "" as equal, so assigning Nothing to an empty
            ' field does nothing.
            If _Exhibit <> Value Then
                ' The limit applies to the untrimmed value, so spaces count toward it. 48
                ' characters plus 3 spaces throws, even though only 48 would be stored. If the
                ' field holds text and Nothing is assigned, Value.Length throws a
                ' NullReferenceException before any state changes. Inside a setter,
                ' GetCurrentMethod.Name gives the accessor name, "set_Exhibit".
                If Value.Length > 50 Then _
                    Throw New MaxLengthExceededException(Value, 50, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("Exhibit", _Exhibit, Value)

                'set the new value
                _Exhibit = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ExhibitChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The date this evidence was " & _
              "presented (could be multiple caseevidence records for " & _
              "same evidence and different dates).", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExhibitDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The date this evidence was presented " & _
     "(could be multiple caseevidence records for same evidence and " & _
     "different dates).")> _
    Public Overridable Property [ExhibitDate]() As DateTime
        Get
            Return _ExhibitDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime comparison is exact to the tick. The same day at a different time
            ' counts as a change, and so does a change from DateTime.MinValue to any real
            ' date.
            If _ExhibitDate <> Value Then

                'Raise the value changed event
                ValueChanged("ExhibitDate", _ExhibitDate, Value)

                'set the new value
                _ExhibitDate = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ExhibitDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="ID given to the caseeveidence " & _
              "after the judge has accepted the evidence.", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExhibitID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("ID given to the caseeveidence after the " & _
     "judge has accepted the evidence.")> _
    Public Overridable Property [ExhibitID]() As [String]
        Get
            Return _ExhibitID
        End Get
        Set(ByVal Value As [String])
            If _ExhibitID <> Value Then
                ' The same rules as Exhibit apply: 50 characters counted before trimming, and
                ' Nothing over existing text throws here.
                If Value.Length > 50 Then _
                    Throw New MaxLengthExceededException(Value, 50, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("ExhibitID", _ExhibitID, Value)

                'set the new value
                _ExhibitID = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ExhibitIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The date the exhibit was given an ID.", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExhibitIDDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The date the exhibit was given an ID.")> _
    Public Overridable Property [ExhibitIDDate]() As DateTime
        Get
            Return _ExhibitIDDate
        End Get
        Set(ByVal Value As DateTime)
            If _ExhibitIDDate <> Value Then

                'Raise the value changed event
                ValueChanged("ExhibitIDDate", _ExhibitIDDate, Value)

                'set the new value
                _ExhibitIDDate = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ExhibitIDDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate whether or not " & _
              "the judge has admitted this evidence.", _
        MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Admitted"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Flag to indicate whether or not the judge " & _
     "has admitted this evidence.")> _
    Public Overridable Property [Admitted]() As [Boolean]
        Get
            Return _Admitted
        End Get
        Set(ByVal Value As [Boolean])
            If _Admitted <> Value Then

                'Raise the value changed event
                ValueChanged("Admitted", _Admitted, Value)

                'set the new value
                _Admitted = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent AdmittedChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="description", _
        MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("description")> _
    Public Overridable Property [Description]() As [String]
        Get
            Return _Description
        End Get
        Set(ByVal Value As [String])
            If _Description <> Value Then
                ' This limit is 500 and is counted before trimming, so spaces count. Nothing
                ' over existing text throws here.
                If Value.Length > 500 Then _
                    Throw New MaxLengthExceededException(Value, 500, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("Description", _Description, Value)

                'set the new value
                _Description = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="ID from tblCaseEvent of the " & _
              "caseevent in which this evidence was presented.", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("ID from tblCaseEvent of the caseevent in " & _
     "which this evidence was presented.")> _
    Public Overridable Property [CaseEventID]() As Int32
        Get
            Return _CaseEventID
        End Get
        Set(ByVal Value As Int32)
            If _CaseEventID <> Value Then

                'Raise the value changed event
                ValueChanged("CaseEventID", _CaseEventID, Value)

                'set the new value
                _CaseEventID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CaseEventIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="ID from tblParty of the person " & _
              "that presented this evidence in court.", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SubmitByCasePartyID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("ID from tblParty of the person that " & _
     "presented this evidence in court.")> _
    Public Overridable Property [SubmitByCasePartyID]() As Int32
        Get
            Return _SubmitByCasePartyID
        End Get
        Set(ByVal Value As Int32)
            If _SubmitByCasePartyID <> Value Then

                'Raise the value changed event
                ValueChanged("SubmitByCasePartyID", _SubmitByCasePartyID, Value)

                'set the new value
                _SubmitByCasePartyID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent SubmitByCasePartyIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code from tblLookup where " & _
              "LookupGroup = 'EvidenceSubmitfor'", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SubmitFor"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Code from tblLookup where LookupGroup = " & _
     "'EvidenceSubmitfor'")> _
    Public Overridable Property [SubmitFor]() As [String]
        Get
            Return _SubmitFor
        End Get
        Set(ByVal Value As [String])
            If _SubmitFor <> Value Then
                ' The 50-character limit is checked before trimming. The stored code is the
                ' trimmed form, while ValueChanged receives the untrimmed value.
                If Value.Length > 50 Then _
                    Throw New MaxLengthExceededException(Value, 50, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("SubmitFor", _SubmitFor, Value)

                'set the new value
                _SubmitFor = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent SubmitForChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' MaxLength:=-1 gives this column no fixed length. The setter matches it with no length
    ''' check.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Comment", _
        MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Comment")> _
    Public Overridable Property [Comment]() As [String]
        Get
            Return _Comment
        End Get
        Set(ByVal Value As [String])
            ' This setter has no length check. Assigning Nothing over existing text calls
            ' ValueChanged first, then Value.Trim throws and the old text stays stored.
            If _Comment <> Value Then

                'Raise the value changed event
                ValueChanged("Comment", _Comment, Value)

                'set the new value
                _Comment = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CommentChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that created this record.", _
        MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property [CreateByUserID]() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then

                'Raise the value changed event
                ValueChanged("CreateByUserID", _CreateByUserID, Value)

                'set the new value
                _CreateByUserID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The date/time this record was created.", _
        MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property [CreateDate]() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate <> Value Then

                'Raise the value changed event
                ValueChanged("CreateDate", _CreateDate, Value)

                'set the new value
                _CreateDate = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that last modified this record.", _
        MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property [ModifyByUserID]() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then

                'Raise the value changed event
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                'set the new value
                _ModifyByUserID = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The last date/time this record " & _
              "was modified.", _
        MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The last date/time this record was " & _
     "modified.")> _
    Public Overridable Property [ModifyDate]() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then

                'Raise the value changed event
                ValueChanged("ModifyDate", _ModifyDate, Value)

                'set the new value
                _ModifyDate = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate this eveidence " & _
              "was rejected.", _
        MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Rejected"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Flag to indicate this eveidence was " & _
     "rejected.")> _
    Public Overridable Property [Rejected]() As [Boolean]
        Get
            Return _Rejected
        End Get
        Set(ByVal Value As [Boolean])
            If _Rejected <> Value Then

                'Raise the value changed event
                ValueChanged("Rejected", _Rejected, Value)

                'set the new value
                _Rejected = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent RejectedChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate whether or not " & _
              "this evidence was objected.", _
        MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Objected"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Flag to indicate whether or not this " & _
     "evidence was objected.")> _
    Public Overridable Property [Objected]() As [Boolean]
        Get
            Return _Objected
        End Get
        Set(ByVal Value As [Boolean])
            If _Objected <> Value Then

                'Raise the value changed event
                ValueChanged("Objected", _Objected, Value)

                'set the new value
                _Objected = Value

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent ObjectedChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code from tblLookup where " & _
              "LookupGroup = EvidenceStatus", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EvidenceStatus"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Code from tblLookup where LookupGroup = " & _
     "EvidenceStatus")> _
    Public Overridable Property [EvidenceStatus]() As [String]
        Get
            Return _EvidenceStatus
        End Get
        Set(ByVal Value As [String])
            If _EvidenceStatus <> Value Then
                ' The 50-character limit is checked before trimming. Nothing over existing
                ' text throws here, before ValueChanged.
                If Value.Length > 50 Then _
                    Throw New MaxLengthExceededException(Value, 50, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("EvidenceStatus", _EvidenceStatus, Value)

                'set the new value
                _EvidenceStatus = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent EvidenceStatusChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code from tblLookup where " & _
              "LookupGroup = EvidenceHearingType ", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EvidenceHearingType"), _
     ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Code from tblLookup where LookupGroup = " & _
     "EvidenceHearingType ")> _
    Public Overridable Property [EvidenceHearingType]() As [String]
        Get
            Return _EvidenceHearingType
        End Get
        Set(ByVal Value As [String])
            If _EvidenceHearingType <> Value Then
                ' The 50-character limit is checked before trimming. A value with trailing
                ' spaces differs from the stored trimmed code, so it raises the event again.
                If Value.Length > 50 Then _
                    Throw New MaxLengthExceededException(Value, 50, _
                           Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)

                'Raise the value changed event
                ValueChanged("EvidenceHearingType", _EvidenceHearingType, Value)

                'set the new value
                _EvidenceHearingType = Value.Trim

                'Call the changed method for this property
                If _bSuppressDirty = False Then RaiseEvent EvidenceHearingTypeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property

#End Region

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base disposal runs before _GlobalClass is cleared. After that, GlobalClass returns
    ''' GlobalsShared rather than Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        'set objects to nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
