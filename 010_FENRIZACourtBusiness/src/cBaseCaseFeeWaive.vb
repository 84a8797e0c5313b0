Imports System.ComponentModel

Imports System.Windows.Forms
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZAExtMath
''' <summary>
''' Abstract base for one row of tblCaseFeeWaive. The concrete single-row class is cCaseFeeWaive and
''' its collection is cCaseFeeWaives. Each field setter records the change through ValueChanged and
''' raises a matching Changed event.
''' </summary>
<System.Serializable, Category("Foreign Parents"), _
    Description("Stores information on the portions of the casefee that have been waived. - Individual Row Class for the tblCaseFeeWaive Table"), _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseFeeWaive", "Stores information on the portions of the casefee that have been waived.", _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.IndividualRecord, _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
    SingleClassName:="cCaseFeeWaive", CollectionClassName:="cCaseFeeWaives", _
     HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False, IsSettingsClass:=False, IsAdminClass:=False)> _
Public MustInherit Class cBaseCaseFeeWaive
    Inherits FENRIZABaseClassItem
    ''' <summary>
    ''' This stays Nothing unless the constructor was given a cGlobal other than GlobalsShared. It
    ''' is cleared again in Dispose.
    ''' </summary>
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' A Nothing _GlobalClass means this record uses the shared globals. The getter never
            ' returns the field's Nothing, so callers always get a cGlobal.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property
    ' Fields

   
    Protected _CaseFeeWaiveID As Integer = 0
    ''' <summary>
    ''' 0 means no case fee has been assigned yet. The same default of 0 applies to the other ID
    ''' fields below.
    ''' </summary>
    Protected _CaseFeeID As Integer = 0 'ID from tblCaseFee to which this record is related.
    Protected _WaiveReasonID As Integer = 0 'ID from tblWaiveReason to which this record is related.
    ''' <summary>
    ''' This amount and WaiveAmount_Article5 are stored separately. Nothing in this class keeps the
    ''' two in step.
    ''' </summary>
    Protected _WaiveAmount As Decimal = 0 'The total amount of this waive action.
    Protected _WaiveAmount_Article5 As Decimal = 0 'The total amount of this waive action for purposes of Article 5 reporting.
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, so an unset date reads as MinValue rather than
    ''' as a null. The same applies to UnWaiveDate, CreateDate and ModifyDate.
    ''' </summary>
    Protected _WaiveDate As DateTime = Nothing 'Date this waive took place.
    Protected _WaiveByPartyID As Integer = 0 'ID from tblParty of the person that executed the waive.
    Protected _UnWaiveDate As DateTime = Nothing 'Date this waive was undone.
    Protected _UnWaiveByPartyID As Integer = 0 'ID from tblparty of the person that executed the unwaive.
    Protected _WaiveInterest As Boolean = False 'Flag to indicate whether or not to waive interest
    Protected _CreateByUserID As Integer = 0 'Party ID that created this record.
    Protected _CreateDate As DateTime = Nothing 'The date/time this record was created.
    Protected _ModifyByUserID As Integer = 0 'Party ID that last modified this record.
    Protected _ModifyDate As DateTime = Nothing 'The last date/time this record was modified.
    ''' <summary>
    ''' This is a lazy cache for the child rows. It is filled on the first read of
    ''' CaseFeeWaiveDisbursements and cleared when CaseFeeWaiveID changes or on Dispose.
    ''' </summary>
    Protected _FKT_CaseFeeWaiveDisbursements As cCaseFeeWaiveDisbursements = Nothing

    #Region "New"
    ''' <summary>
    ''' Creates a new instance of the cCaseFeeWaive Class.
    ''' </summary>
    ''' <param name="pDB">A valid FENRIZADataBase Object is required.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The passed global is kept only when it differs from the shared one. Passing Nothing or
        ' GlobalsShared leaves the record on the shared globals.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal

        ' The same rule applies to the database: _DB_ is set only for a non-shared, non-Nothing
        ' pDB. Otherwise whatever the base constructor chose stays in place.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the global and database are chosen, so a derived Init already sees them.
        Init()
    End Sub
    ''' <summary>
    ''' Creates a new instance of the cCaseFeeWaive Class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Initializes new object of TYPE cCaseFeeWaive Class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This marks the record as having a child table, namely the disbursements exposed by
        ' CaseFeeWaiveDisbursements.
        _HasChildTable = True
    End Sub

    #End Region
    ' Properties
    #Region "Parent Property"

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseFeeWaives() As cCaseFeeWaives
        Get
            ' DirectCast fails if the parent collection is of another type. It returns Nothing
            ' when the record has no parent collection.
            Return DirectCast(Me.ParentCollection, cCaseFeeWaives)
        End Get
    End Property

    #End Region
    ''' <summary>
    ''' Setting ID writes the key field directly. It skips ValueChanged and the
    ''' CaseFeeWaiveIDChanged event, and it does not clear the cached disbursements. Only the
    ''' CaseFeeWaiveID setter does those things.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ID = _CaseFeeWaiveID
        End Get
        Set(ByVal Value As Integer)
            _CaseFeeWaiveID = value ' Set the ID Field directly
        End Set
    End Property
    ''' <summary>
    ''' CaseFeeWaiveIDChanged event is fired when the CaseFeeWaiveID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeWaiveID"" property changes.")> Public Event CaseFeeWaiveIDChanged As EventHandler

    ''' <summary>
    ''' CaseFeeIDChanged event is fired when the CaseFeeID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeID"" property changes.")> Public Event CaseFeeIDChanged As EventHandler

    ''' <summary>
    ''' WaiveReasonIDChanged event is fired when the WaiveReasonID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveReasonID"" property changes.")> Public Event WaiveReasonIDChanged As EventHandler

    ''' <summary>
    ''' WaiveAmountChanged event is fired when the WaiveAmount property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveAmount"" property changes.")> Public Event WaiveAmountChanged As EventHandler

    ''' <summary>
    ''' WaiveAmount_Article5Changed event is fired when the WaiveAmount_Article5 property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveAmount_Article5"" property changes.")> Public Event WaiveAmount_Article5Changed As EventHandler

    ''' <summary>
    ''' WaiveDateChanged event is fired when the WaiveDate property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveDate"" property changes.")> Public Event WaiveDateChanged As EventHandler

    ''' <summary>
    ''' WaiveByPartyIDChanged event is fired when the WaiveByPartyID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveByPartyID"" property changes.")> Public Event WaiveByPartyIDChanged As EventHandler

    ''' <summary>
    ''' UnWaiveDateChanged event is fired when the UnWaiveDate property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""UnWaiveDate"" property changes.")> Public Event UnWaiveDateChanged As EventHandler

    ''' <summary>
    ''' UnWaiveByPartyIDChanged event is fired when the UnWaiveByPartyID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""UnWaiveByPartyID"" property changes.")> Public Event UnWaiveByPartyIDChanged As EventHandler

    ''' <summary>
    ''' WaiveInterestChanged event is fired when the WaiveInterest property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaiveInterest"" property changes.")> Public Event WaiveInterestChanged As EventHandler

    ''' <summary>
    ''' CreateByUserIDChanged event is fired when the CreateByUserID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' CreateDateChanged event is fired when the CreateDate property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' ModifyByUserIDChanged event is fired when the ModifyByUserID property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' ModifyDateChanged event is fired when the ModifyDate property/field is changed.
    ''' </summary>
    ''' <remarks>Use to trap and act on data modification.</remarks>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler


    ''' <summary>
    ''' Primary Key ID Identity field for tblCaseFeeWaive.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, NativeType:="int", OBTS:=False, ColumnName:="CaseFeeWaiveID", DefaultValue:="", Description:="Primary Key ID Identity field for tblCaseFeeWaive.", MaxLength:=4), Category("Database Fields"), Description("Primary Key ID Identity field for tblCaseFeeWaive.")> Public Overridable Property CaseFeeWaiveID() As Integer
        Get
            Return _CaseFeeWaiveID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing, so no change is recorded and no event
            ' fires.
            If _CaseFeeWaiveID <> value Then
                ' The cached disbursements were loaded for the old key. Dropping them makes the
                ' next read of CaseFeeWaiveDisbursements query with the new key.
                _FKT_CaseFeeWaiveDisbursements = Nothing
                ' ValueChanged runs before the field is assigned, so it receives both the old and
                ' the new value.
                ValueChanged("CaseFeeWaiveID", _CaseFeeWaiveID, value)
                _CaseFeeWaiveID = value ' Set the CaseFeeWaiveID Field directly
                ' While _bSuppressDirty is set, the change is still passed to ValueChanged, but no
                ' Changed event is raised. The same holds in every field setter below.
                If Not _bSuppressDirty Then RaiseEvent CaseFeeWaiveIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseFee to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID", DefaultValue:="", Description:="ID from tblCaseFee to which this record is related.", MaxLength:=4), Category("Database Fields"), Description("ID from tblCaseFee to which this record is related.")> Public Overridable Property CaseFeeID() As Integer
        Get
            Return _CaseFeeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseFeeID <> value Then
                ValueChanged("CaseFeeID", _CaseFeeID, value)
                _CaseFeeID = value ' Set the CaseFeeID Field directly
                If Not _bSuppressDirty Then RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblWaiveReason to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="WaiveReasonID", DefaultValue:="", Description:="ID from tblWaiveReason to which this record is related.", MaxLength:=4), Category("Database Fields"), Description("ID from tblWaiveReason to which this record is related.")> Public Overridable Property WaiveReasonID() As Integer
        Get
            Return _WaiveReasonID
        End Get
        Set(ByVal Value As Integer)
            If _WaiveReasonID <> value Then
                ValueChanged("WaiveReasonID", _WaiveReasonID, value)
                _WaiveReasonID = value ' Set the WaiveReasonID Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveReasonIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The total amount of this waive action.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, NativeType:="money", OBTS:=False, ColumnName:="WaiveAmount", DefaultValue:="", Description:="The total amount of this waive action.", MaxLength:=8), Category("Database Fields"), Description("The total amount of this waive action.")> Public Overridable Property WaiveAmount() As Decimal
        Get
            Return _WaiveAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so 5.0 and 5.00 count as the same amount and no
            ' change is recorded.
            If _WaiveAmount <> value Then
                ValueChanged("WaiveAmount", _WaiveAmount, value)
                _WaiveAmount = value ' Set the WaiveAmount Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The total amount of this waive action for purposes of Article 5 reporting.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, NativeType:="money", OBTS:=False, ColumnName:="WaiveAmount_Article5", DefaultValue:="", Description:="The total amount of this waive action for purposes of Article 5 reporting.", MaxLength:=8), Category("Database Fields"), Description("The total amount of this waive action for purposes of Article 5 reporting.")> Public Overridable Property WaiveAmount_Article5() As Decimal
        Get
            Return _WaiveAmount_Article5
        End Get
        Set(ByVal Value As Decimal)
            If _WaiveAmount_Article5 <> value Then
                ValueChanged("WaiveAmount_Article5", _WaiveAmount_Article5, value)
                _WaiveAmount_Article5 = value ' Set the WaiveAmount_Article5 Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveAmount_Article5Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date this waive took place.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", OBTS:=False, ColumnName:="WaiveDate", DefaultValue:="", Description:="Date this waive took place.", MaxLength:=8), Category("Database Fields"), Description("Date this waive took place.")> Public Overridable Property WaiveDate() As DateTime
        Get
            Return _WaiveDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only. Two values that differ only in Kind are
            ' treated as unchanged.
            If _WaiveDate <> value Then
                ValueChanged("WaiveDate", _WaiveDate, value)
                _WaiveDate = value ' Set the WaiveDate Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblParty of the person that executed the waive.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="WaiveByPartyID", DefaultValue:="", Description:="ID from tblParty of the person that executed the waive.", MaxLength:=4), Category("Database Fields"), Description("ID from tblParty of the person that executed the waive.")> Public Overridable Property WaiveByPartyID() As Integer
        Get
            Return _WaiveByPartyID
        End Get
        Set(ByVal Value As Integer)
            If _WaiveByPartyID <> value Then
                ValueChanged("WaiveByPartyID", _WaiveByPartyID, value)
                _WaiveByPartyID = value ' Set the WaiveByPartyID Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveByPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date this waive was undone.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", OBTS:=False, ColumnName:="UnWaiveDate", DefaultValue:="", Description:="Date this waive was undone.", MaxLength:=8), Category("Database Fields"), Description("Date this waive was undone.")> Public Overridable Property UnWaiveDate() As DateTime
        Get
            Return _UnWaiveDate
        End Get
        Set(ByVal Value As DateTime)
            If _UnWaiveDate <> value Then
                ValueChanged("UnWaiveDate", _UnWaiveDate, value)
                _UnWaiveDate = value ' Set the UnWaiveDate Field directly
                If Not _bSuppressDirty Then RaiseEvent UnWaiveDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblparty of the person that executed the unwaive.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="UnWaiveByPartyID", DefaultValue:="", Description:="ID from tblparty of the person that executed the unwaive.", MaxLength:=4), Category("Database Fields"), Description("ID from tblparty of the person that executed the unwaive.")> Public Overridable Property UnWaiveByPartyID() As Integer
        Get
            Return _UnWaiveByPartyID
        End Get
        Set(ByVal Value As Integer)
            If _UnWaiveByPartyID <> value Then
                ValueChanged("UnWaiveByPartyID", _UnWaiveByPartyID, value)
                _UnWaiveByPartyID = value ' Set the UnWaiveByPartyID Field directly
                If Not _bSuppressDirty Then RaiseEvent UnWaiveByPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to waive interest
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, NativeType:="bit", OBTS:=False, ColumnName:="WaiveInterest", DefaultValue:="((0))", Description:="Flag to indicate whether or not to waive interest", MaxLength:=1), Category("Database Fields"), Description("Flag to indicate whether or not to waive interest")> Public Overridable Property WaiveInterest() As Boolean
        Get
            Return _WaiveInterest
        End Get
        Set(ByVal Value As Boolean)
            If _WaiveInterest <> value Then
                ValueChanged("WaiveInterest", _WaiveInterest, value)
                _WaiveInterest = value ' Set the WaiveInterest Field directly
                If Not _bSuppressDirty Then RaiseEvent WaiveInterestChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID", DefaultValue:="((0))", Description:="Party ID that created this record.", MaxLength:=4), Category("Database Fields"), Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value ' Set the CreateByUserID Field directly
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate", DefaultValue:="(getdate())", Description:="The date/time this record was created.", MaxLength:=8), Category("Database Fields"), Description("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value ' Set the CreateDate Field directly
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID", DefaultValue:="((0))", Description:="Party ID that last modified this record.", MaxLength:=4), Category("Database Fields"), Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value ' Set the ModifyByUserID Field directly
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate", DefaultValue:="(getdate())", Description:="The last date/time this record was modified.", MaxLength:=8), Category("Database Fields"), Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value ' Set the ModifyDate Field directly
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Child Properties
    <ForeignKeyTable("tblCaseFeeWaiveDisbursement", "CaseFeeWaiveID", "tblCaseFeeWaive", "CaseFeeWaiveID", CascadeSave:=True), _
     Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCaseFeeWaive (Stores information on the portions of the casefee that have been waived.) based on values of CaseFeeWaiveID ")> _
    Public Overridable ReadOnly Property CaseFeeWaiveDisbursements() As cCaseFeeWaiveDisbursements
        Get
            ' The collection is built once and then reused. Later reads return the same instance
            ' until the cache is cleared.
            If _FKT_CaseFeeWaiveDisbursements Is Nothing Then
                ' The field _GlobalClass is passed, not the GlobalClass property. A record on the
                ' shared globals therefore hands Nothing to the child collection.
                _FKT_CaseFeeWaiveDisbursements = New cCaseFeeWaiveDisbursements(_DB_, _GlobalClass)
                ' A record with ID 0 or below has no stored rows to read. In that case the
                ' collection stays empty and no query runs, but it is still parented below.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection itself. The
                    ' key is sent as a parameter. NOLOCK lets the read see rows that other
                    ' transactions have not yet committed.
                    Dim strSQL As String = "SELECT " & _FKT_CaseFeeWaiveDisbursements.GetCSVListofDBFields() & " FROM " & _FKT_CaseFeeWaiveDisbursements.GetTableName & " WITH (NOLOCK) WHERE CaseFeeWaiveID = @CaseFeeWaiveID"
                    Dim cmd As DbCommand = _DB.GetCommand(strSQL)
                
                    cmd.Parameters.Add(_DB.Param("@CaseFeeWaiveID", Me.CaseFeeWaiveID))
                    Try
                        _FKT_CaseFeeWaiveDisbursements.Load(cmd)
                    Catch
                        _FKT_CaseFeeWaiveDisbursements = Nothing
                        Throw
                    Finally
                        ' The command is disposed only after Load has finished reading through it.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links are set whether or not rows were loaded. Child rows added to an
                ' unsaved waive are therefore still tied to it for the cascade save declared on
                ' this property.
                _FKT_CaseFeeWaiveDisbursements.ParentItem = Me
                _FKT_CaseFeeWaiveDisbursements.ParentCaseFeeWaive = Me
                ' InitChildClass runs after both parent links are in place.
                InitChildClass(_FKT_CaseFeeWaiveDisbursements)
            End If
            Return _FKT_CaseFeeWaiveDisbursements
        End Get
    End Property

     Protected Overrides Sub  Dispose(disposing As Boolean)
         ' The base class is disposed first. After that, the child cache and the own global
         ' reference are dropped. A later read of CaseFeeWaiveDisbursements would build a new
         ' collection.
         MyBase.Dispose(disposing)
         _FKT_CaseFeeWaiveDisbursements = Nothing
         _GlobalClass = Nothing
     End Sub

End Class
