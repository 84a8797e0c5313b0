Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' stores info about casecharge sentence statuses - Individual Row Class for the tblCaseChargeSentenceStatus Table
''' </summary>
<Serializable> _
<FENRIZATableInfo("tblCaseChargeSentenceStatus", "stores info about casecharge sentence statuses", FENRIZATableInfo.eClassType.TableNoChildren, FENRIZATableInfo.eCollectionOrItem.WithCollection, SingleClassName:="cCaseChargeSentenceStatus", CollectionClassName:="cCaseChargeSentenceStatuses", ExcludeAudit:=False, ExcludeModify:=False, IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("stores info about casecharge sentence statuses - Individual Row Class for the tblCaseChargeSentenceStatus Table")> _
Public MustInherit Class cBaseCaseChargeSentenceStatus
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


    ''' <summary>
    ''' place to store the collection type globals pointer
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' primary key and identity for tblCasechargeSentenceStatus
    ''' </summary>
    Protected _CaseChargeSentenceStatusID As Integer = 0

    ''' <summary>
    ''' ID from tblCaseCharge to which this record is related.
    ''' </summary>
    Protected _CaseChargeID As Integer = 0

    ''' <summary>
    ''' Casenumber of the case to which this charge is related in sentencestatus.
    ''' </summary>
    Protected _CaseNumber As String = String.Empty

    ''' <summary>
    ''' CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated
    ''' </summary>
    Protected _CaseID As Integer = 0

    ''' <summary>
    ''' ID from table casecharge of the record to which the Sentence status is tied.
    ''' </summary>
    Protected _TargetCaseChargeID As Integer = 0

    ''' <summary>
    ''' Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation
    ''' </summary>
    Protected _SentenceStatusType As String = String.Empty

    ''' <summary>
    ''' OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A
    ''' </summary>
    Protected _SentenceStatus As Integer = 0

    ''' <summary>
    ''' Charge count for the sentence status 
    ''' </summary>
    Protected _ChargeCount As Integer = 0

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' ID from tblCaseChargeRecommendation to which this record is related.
    ''' </summary>
    Protected _CaseChargeRecommendationID As Integer = 0


#Region "Constructors"


    ''' <summary>
    ''' This falls back to GlobalsShared whenever no instance pointer is held. That happens
    ''' after the parameterless constructor, when Nothing or the shared object itself was passed
    ''' in, and after Dispose.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal

        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            End If

            Return GlobalsShared
        End Get
    End Property


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' The shared globals object is never stored per instance. Leaving _GlobalClass as
        ' Nothing makes GlobalClass return GlobalsShared, so passing Nothing or the shared
        ' object gives the same result.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The database follows the same rule: _DB_ is set only for a database other than
        ' DataBaseShared. This runs after MyBase.New(pDB), so in this branch the value set
        ' here is the one left in _DB_.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, so GlobalClass and _DB_ are already in place when it runs. Because
        ' it is called from the constructor, an override in a derived class runs before that
        ' class's own field initializers and constructor body.
        Init()
    End Sub

    ''' <summary>
    ''' No database or globals are passed here, so _GlobalClass stays Nothing and GlobalClass
    ''' answers with GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Called from constructor, use to initialize your class variables
    ''' </summary>
    Public Overrides Sub Init()
        ' Base initialization runs first, so the flag set on the next line is the value left
        ' after Init.
        MyBase.Init()
        ' This matches eClassType.TableNoChildren in the class attribute: this row type has no
        ' child table.
        _HasChildTable = False
    End Sub

#End Region


#Region "Properties and Events"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseChargeSentenceStatuses() As FENRIZA.Court.Business.cCaseChargeSentenceStatuses
        Get
            ' CType throws InvalidCastException when ParentCollection holds a collection of
            ' another type. It returns Nothing when the row has no parent collection.
            Return CType(ParentCollection, FENRIZA.Court.Business.cCaseChargeSentenceStatuses)
        End Get
    End Property

    ''' <summary>
    ''' ID writes the key field directly, with no ValueChanged call and no
    ''' CaseChargeSentenceStatusIDChanged event. Only assignment through
    ''' CaseChargeSentenceStatusID goes through change tracking.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeSentenceStatusID
        End Get

        Set(ByVal value As Integer)
            _CaseChargeSentenceStatusID = value
        End Set
    End Property


    ''' <summary>
    ''' Event fired when the value in the "CaseChargeSentenceStatusID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeSentenceStatusID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeSentenceStatusIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseChargeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseNumber" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "TargetCaseChargeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""TargetCaseChargeID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event TargetCaseChargeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SentenceStatusType" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceStatusType"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceStatusTypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SentenceStatus" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceStatus"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceStatusChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ChargeCount" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ChargeCount"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ChargeCountChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseChargeRecommendationID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeRecommendationID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeRecommendationIDChanged As EventHandler

    ''' <summary>
    ''' primary key and identity for tblCasechargeSentenceStatus
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="primary key and identity for tblCasechargeSentenceStatus", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceStatusID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("primary key and identity for tblCasechargeSentenceStatus")> _
    Public Overridable Property CaseChargeSentenceStatusID() As Integer
        Get
            Return _CaseChargeSentenceStatusID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value returns before ValueChanged, so an unchanged field
            ' is never recorded as changed and raises no event. Every setter below returns
            ' early the same way.
            If _CaseChargeSentenceStatusID = Value Then
                Return
            End If
            ' ValueChanged reads the old value from the field before the next line overwrites
            ' it. Swapping the two lines would pass the new value as both old and new.
            ValueChanged("CaseChargeSentenceStatusID", _CaseChargeSentenceStatusID, Value)
            _CaseChargeSentenceStatusID = Value
            ' _bSuppressDirty only silences the event. ValueChanged above has already run, so
            ' the change is recorded either way.
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeSentenceStatusIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseCharge to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID from tblCaseCharge to which this record is related.")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeID = Value Then
                Return
            End If
            ValueChanged("CaseChargeID", _CaseChargeID, Value)
            _CaseChargeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Casenumber of the case to which this charge is related in sentencestatus.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Casenumber of the case to which this charge is related in sentencestatus.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Casenumber of the case to which this charge is related in sentencestatus.")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' VB's = treats Nothing and "" as equal, so assigning Nothing while the stored
            ' value is empty returns here. Assigning Nothing over a non-empty value reaches
            ' Value.Length and throws NullReferenceException. The field holds trimmed text but
            ' Value is untrimmed, so "ABC " assigned over a stored "ABC" passes this check. It
            ' is reported to ValueChanged and raises CaseNumberChanged while the field stays
            ' "ABC".
            If _CaseNumber = Value Then
                Return
            End If
            ' The limit is tested before trimming, so padding counts. Forty-eight characters
            ' plus three trailing spaces make 51 and throw, though the trimmed 48 would fit
            ' the 50-character varchar column.
            If Value.Length > 50 Then
                ' GetCurrentMethod called inside a property setter names the accessor, so the
                ' exception carries "set_CaseNumber" rather than "CaseNumber".
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ' ValueChanged receives the untrimmed Value, so the new value it records can
            ' differ from what the next line stores.
            ValueChanged("CaseNumber", _CaseNumber, Value)
            ' Only the trimmed text is kept; leading and trailing spaces never reach the
            ' field.
            _CaseNumber = Value.Trim()
            If Not _bSuppressDirty Then
                RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' Zero, the default, is stored like any other ID. Per the field description,
            ' historical rows carry only CaseNumber, so CaseID can stay 0 while CaseNumber is
            ' filled.
            If _CaseID = Value Then
                Return
            End If
            ValueChanged("CaseID", _CaseID, Value)
            _CaseID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' ID from table casecharge of the record to which the Sentence status is tied.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from table casecharge of the record to which the Sentence status is tied.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TargetCaseChargeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID from table casecharge of the record to which the Sentence status is tied.")> _
    Public Overridable Property TargetCaseChargeID() As Integer
        Get
            Return _TargetCaseChargeID
        End Get
        Set(ByVal Value As Integer)
            ' Nothing here stops TargetCaseChargeID from equalling CaseChargeID or from being
            ' 0.
            If _TargetCaseChargeID = Value Then
                Return
            End If
            ValueChanged("TargetCaseChargeID", _TargetCaseChargeID, Value)
            _TargetCaseChargeID = Value
            If Not _bSuppressDirty Then
                RaiseEvent TargetCaseChargeIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceStatusType")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation")> _
    Public Overridable Property SentenceStatusType() As String
        Get
            Return _SentenceStatusType
        End Get
        Set(ByVal Value As String)
            ' This follows the same rules as CaseNumber: Nothing passes only when the stored
            ' value is empty, and a value differing only by padding still counts as a change.
            ' The text is not checked against the SentenceStatusType lookup group here.
            If _SentenceStatusType = Value Then
                Return
            End If
            ' The 50-character limit applies to the untrimmed text, and the exception names
            ' "set_SentenceStatusType".
            If Value.Length > 50 Then
                Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("SentenceStatusType", _SentenceStatusType, Value)
            ' ValueChanged above saw the untrimmed value; only the trimmed text is stored.
            _SentenceStatusType = Value.Trim()
            If Not _bSuppressDirty Then
                RaiseEvent SentenceStatusTypeChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceStatus")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A")> _
    Public Overridable Property SentenceStatus() As Integer
        Get
            Return _SentenceStatus
        End Get
        Set(ByVal Value As Integer)
            ' There is no range check, so any integer is stored, including values outside the
            ' codes listed in the description. The default 0 is not one of those codes.
            If _SentenceStatus = Value Then
                Return
            End If
            ValueChanged("SentenceStatus", _SentenceStatus, Value)
            _SentenceStatus = Value
            If Not _bSuppressDirty Then
                RaiseEvent SentenceStatusChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Charge count for the sentence status 
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Charge count for the sentence status ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChargeCount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Charge count for the sentence status ")> _
    Public Overridable Property ChargeCount() As Integer
        Get
            Return _ChargeCount
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative counts are accepted as they are.
            If _ChargeCount = Value Then
                Return
            End If
            ValueChanged("ChargeCount", _ChargeCount, Value)
            _ChargeCount = Value
            If Not _bSuppressDirty Then
                RaiseEvent ChargeCountChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The column default is 0, and the field also starts at 0. Assigning 0 to a new
            ' row is therefore not recorded as a change.
            If _CreateByUserID = Value Then
                Return
            End If
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date fields start at Date.MinValue, not at the database default getdate(), so a
            ' new row holds Date.MinValue until a date is assigned. A date equal to the stored
            ' one returns here like any other unchanged value.
            If _CreateDate = Value Then
                Return
            End If
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then
                Return
            End If
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate = Value Then
                Return
            End If
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseChargeRecommendation to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeRecommendation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeRecommendationID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("ID from tblCaseChargeRecommendation to which this record is related.")> _
    Public Overridable Property CaseChargeRecommendationID() As Integer
        Get
            Return _CaseChargeRecommendationID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeRecommendationID = Value Then
                Return
            End If
            ValueChanged("CaseChargeRecommendationID", _CaseChargeRecommendationID, Value)
            _CaseChargeRecommendationID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseChargeRecommendationIDChanged(Me, EventArgs.Empty)
            End If

        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first. Clearing _GlobalClass afterwards makes GlobalClass answer with
    ''' GlobalsShared on any later call instead of the instance pointer.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

End Class
