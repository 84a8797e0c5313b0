Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "Business Layer Table Specific Classes - Do not change anything in the classes above this point."

#Region "Table Class cPaymentPlanStatus"

''' <summary>
''' Class used to represent a single Item from the table tblPaymentPlanStatus in the database.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanStatus", "valid statuses for payment plans", FENRIZATableInfo.eClassType.BaseClassItem, FENRIZATableInfo.eCollectionOrItem.ItemClass, , "cPaymentPlanStatus", "cPaymentPlanStatuses", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("valid statuses for payment plans - Individual Row Class for the tblPaymentPlanStatus Table")> _
Public MustInherit Class cBasePaymentPlanStatus
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing here means "use the shared globals". Because the shared object is read
            ' at call time, the item follows whatever CourtDataLayer.GlobalsShared holds now.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    Protected _PaymentPlanStatusID As Int32 = 0
    Protected _EnumStatus As Int32 = 0
    Protected _Status As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _ReleaseCaseFees As Boolean = False
    Protected _ReinstateCaseFees As Boolean = False
    ''' <summary>
    ''' A new object starts with False, while the column metadata below carries a database
    ''' default of ((1)). A row inserted without this column therefore gets 1 from the database.
    ''' </summary>
    Protected _AllowPayment As Boolean = False
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Nothing for a DateTime is DateTime.MinValue, so an unloaded or new item reports MinValue
    ''' rather than a null date.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Nothing
    Protected _PaymentPlanStatusSpecialUseCode As Int16 = 0

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A Nothing pGlobal leaves _GlobalClass as Nothing, which also means the shared
        ' globals.
        If pGlobal IsNot Nothing Then
            ' The shared globals are deliberately not stored, so GlobalClass keeps falling
            ' back to CourtDataLayer.GlobalsShared. Only a different, non-null globals object
            ' is kept per item.
            If pGlobal Is CourtDataLayer.GlobalsShared Then
                _GlobalClass = Nothing
            Else
                _GlobalClass = pGlobal
            End If
        End If

        'init the DB if needed
        If pDB Is CourtDataLayer.DataBaseShared Then
            'do nothing, use default
        ElseIf pDB Is Nothing Then
            'do nothing, use default
        Else
            ' Only a database other than the shared one and other than Nothing replaces the
            ' one set by the base constructor; the shared one and Nothing both keep that
            ' default.
            _DB_ = pDB
        End If

        ' Init runs after _GlobalClass and _DB_ are set, and both constructors call it, so
        ' every instance is marked as having a child table.
        Me.Init()
    End Sub
    Public Sub New()
        Me.Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' This status owns rows in tblPaymentPlanStatusAction, exposed through
        ' PaymentPlanStatusActions.
        Me._HasChildTable = True
    End Sub


    ''' <summary>
    ''' Collection Class this Item is a part of, if it is assigned as part of a Collection.  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Bindable(False) _
            , System.ComponentModel.ListBindable(False) _
            , System.ComponentModel.Browsable(False) _
    , System.ComponentModel.Description("Parent Type Collection, if Available") _
        > _
    Public Overridable ReadOnly Property ParentPaymentPlanStatuses() As cPaymentPlanStatuses
        Get
            ' DirectCast returns Nothing when the item is in no collection, and throws
            ' InvalidCastException if ParentCollection is some other collection type.
            Return DirectCast(Me.ParentCollection, cPaymentPlanStatuses)
        End Get
    End Property


#Region "Properties"
    ''' <summary>
    ''' Returns the value of the property PaymentPlanStatusID which represents a field in table tblPaymentPlanStatus in the database.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Property ID() As Integer
        Get
            Return _PaymentPlanStatusID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the PaymentPlanStatusID setter, this writes the field directly: no
            ' equality check, no ValueChanged call, no event, and the cached
            ' PaymentPlanStatusActions collection is kept.
            _PaymentPlanStatusID = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property PaymentPlanStatusID changes.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""PaymentPlanStatusID"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event PaymentPlanStatusIDChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property EnumStatus changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""EnumStatus"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event EnumStatusChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property Status changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event StatusChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property Description changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property ReleaseCaseFees changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ReleaseCaseFees"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event ReleaseCaseFeesChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property ReinstateCaseFees changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ReinstateCaseFees"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event ReinstateCaseFeesChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property AllowPayment changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""AllowPayment"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event AllowPaymentChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property CreateByUserID changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property CreateDate changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property ModifyByUserID changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property ModifyDate changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' Returns a FieldChanged Event if the value in the property PaymentPlanStatusSpecialUseCode changes
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""PaymentPlanStatusSpecialUseCode"" property changes.") _
    , System.ComponentModel.Category("Field Change Events")> _
    Public Event PaymentPlanStatusSpecialUseCodeChanged As EventHandler

    ''' <summary>
    ''' Property PaymentPlanStatusID
    ''' </summary>
    ''' <value></value>
    ''' <returns>Int32</returns>
    ''' <remarks>Primary key for tblpaymentPlanStatus.</remarks>
    <DBColumn(False, DbType.Int32, True, "Primary key for tblpaymentPlanStatus.", 4, , "", , , "int" _
        , False, "PaymentPlanStatusID" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Primary key for tblpaymentPlanStatus.") _
    > _
    Public Overridable Property PaymentPlanStatusID() As Int32
        Get
            Return _PaymentPlanStatusID
        End Get
        Set(ByVal value As Int32)
            ' Setting the same value returns before any change tracking, so no ValueChanged
            ' call and no event occur.
            If _PaymentPlanStatusID = value Then Exit Property
            ' The cached action collection was loaded for the old key, so it is dropped here
            ' and the next read of PaymentPlanStatusActions queries again with the new key.
            _FKT_PaymentPlanStatusActions = Nothing
            ' ValueChanged receives the old value, so it must run before the field is
            ' overwritten. It runs even when _bSuppressDirty is set; only the event is
            ' suppressed.
            ValueChanged("PaymentPlanStatusID", _PaymentPlanStatusID, value)
            _PaymentPlanStatusID = value
            ' The event is raised only after the field holds the new value, so handlers read
            ' the updated property.
            If Not _bSuppressDirty Then RaiseEvent PaymentPlanStatusIDChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property EnumStatus
    ''' </summary>
    ''' <value></value>
    ''' <returns>Int32</returns>
    ''' <remarks>enumeration number</remarks>
    <DBColumn(True, DbType.Int32, False, "enumeration number", 4, , "", , , "int" _
        , False, "EnumStatus" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("enumeration number") _
    > _
    Public Overridable Property EnumStatus() As Int32
        Get
            Return _EnumStatus
        End Get
        Set(ByVal value As Int32)
            ' This setter does not clear the cached PaymentPlanStatusActions collection,
            ' because that collection is keyed only by PaymentPlanStatusID.
            If _EnumStatus = value Then Exit Property
            ValueChanged("EnumStatus", _EnumStatus, value)
            _EnumStatus = value
            If Not _bSuppressDirty Then RaiseEvent EnumStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property Status
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks>Status</remarks>
    <DBColumn(True, DbType.AnsiString, False, "Status", 50, , "", , , "varchar" _
        , False, "Status" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Status") _
    > _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            ' The comparison uses VB string equality, which is case-sensitive under the
            ' default Option Compare Binary.
            If _Status = value Then Exit Property
            ' The 50-character limit is checked on the untrimmed value, so a value of 52
            ' characters throws even if trimming would bring it to 48. A Nothing value passes
            ' the check above only when the stored value is empty, since VB string equality
            ' treats Nothing as ""; otherwise Length throws a NullReferenceException.
            If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Status", _Status, value)
            ' The stored value is trimmed, so "Open  " is kept as "Open", while ValueChanged
            ' above received the untrimmed text.
            _Status = value.Trim
            If Not _bSuppressDirty Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property Description
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks>Status presented to the county throught he application</remarks>
    <DBColumn(True, DbType.AnsiString, False, "Status presented to the county throught he application", 50, , "", , , "varchar" _
        , False, "Description" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Status presented to the county throught he application") _
    > _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' The same rules as Status apply: equality check first, length checked before
            ' trimming, trimmed value stored, and Nothing throws unless the current value is
            ' empty.
            If _Description = value Then Exit Property
            If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("Description", _Description, value)
            ' The stored value is trimmed, while ValueChanged above received the untrimmed
            ' text.
            _Description = value.Trim
            If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property ReleaseCaseFees
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks>Flag to indicate whether or not to release (set PaymentPlanID = 0) the casefees involved with this plan.  The casefee IDs will be written as a pipe delimited string on the paymentplan record when this occurs.</remarks>
    <DBColumn(True, DbType.Boolean, False, "Flag to indicate whether or not to release (set PaymentPlanID = 0) the casefees involved with this plan.  The casefee IDs will be written as a pipe delimited string on the paymentplan record when this occurs.", 1, , "", , , "bit" _
        , False, "ReleaseCaseFees" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Flag to indicate whether or not to release (set PaymentPlanID = 0) the casefees involved with this plan.  The casefee IDs will be written as a pipe delimited string on the paymentplan record when this occurs.") _
    > _
    Public Overridable Property ReleaseCaseFees() As Boolean
        Get
            Return _ReleaseCaseFees
        End Get
        Set(ByVal value As Boolean)
            If _ReleaseCaseFees = value Then Exit Property
            ValueChanged("ReleaseCaseFees", _ReleaseCaseFees, value)
            _ReleaseCaseFees = value
            If Not _bSuppressDirty Then RaiseEvent ReleaseCaseFeesChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property ReinstateCaseFees
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks>Flag to indicate whether or not to set the PaymentPlanID back in the casefees that are determined by the CaseFeeIDs string of the payment plan.</remarks>
    <DBColumn(True, DbType.Boolean, False, "Flag to indicate whether or not to set the PaymentPlanID back in the casefees that are determined by the CaseFeeIDs string of the payment plan.", 1, , "", , , "bit" _
        , False, "ReinstateCaseFees" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Flag to indicate whether or not to set the PaymentPlanID back in the casefees that are determined by the CaseFeeIDs string of the payment plan.") _
    > _
    Public Overridable Property ReinstateCaseFees() As Boolean
        Get
            Return _ReinstateCaseFees
        End Get
        Set(ByVal value As Boolean)
            If _ReinstateCaseFees = value Then Exit Property
            ValueChanged("ReinstateCaseFees", _ReinstateCaseFees, value)
            _ReinstateCaseFees = value
            If Not _bSuppressDirty Then RaiseEvent ReinstateCaseFeesChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property AllowPayment
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks>Flag to indicate whether or not payments may be applied to a payment plan with this status.</remarks>
    <DBColumn(True, DbType.Boolean, False, "Flag to indicate whether or not payments may be applied to a payment plan with this status.", 1, , "((1))", , , "bit" _
        , False, "AllowPayment" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Flag to indicate whether or not payments may be applied to a payment plan with this status.") _
    > _
    Public Overridable Property AllowPayment() As Boolean
        Get
            Return _AllowPayment
        End Get
        Set(ByVal value As Boolean)
            If _AllowPayment = value Then Exit Property
            ValueChanged("AllowPayment", _AllowPayment, value)
            _AllowPayment = value
            If Not _bSuppressDirty Then RaiseEvent AllowPaymentChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property CreateByUserID
    ''' </summary>
    ''' <value></value>
    ''' <returns>Int32</returns>
    ''' <remarks>Party ID that created this record.</remarks>
    <DBColumn(True, DbType.Int32, False, "Party ID that created this record.", 4, , "((0))", , , "int" _
        , False, "CreateByUserID" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Party ID that created this record.") _
    > _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property CreateDate
    ''' </summary>
    ''' <value></value>
    ''' <returns>DateTime</returns>
    ''' <remarks>The date/time this record was created.</remarks>
    <DBColumn(True, DbType.DateTime, False, "The date/time this record was created.", 8, , "(getdate())", , , "datetime" _
        , False, "CreateDate" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("The date/time this record was created.") _
    > _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' Comparing with the stored value means assigning DateTime.MinValue to a new item
            ' counts as no change.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property ModifyByUserID
    ''' </summary>
    ''' <value></value>
    ''' <returns>Int32</returns>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <DBColumn(True, DbType.Int32, False, "Party ID that last modified this record.", 4, , "((0))", , , "int" _
        , False, "ModifyByUserID" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("Party ID that last modified this record.") _
    > _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            If _ModifyByUserID = value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property ModifyDate
    ''' </summary>
    ''' <value></value>
    ''' <returns>DateTime</returns>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <DBColumn(True, DbType.DateTime, False, "The last date/time this record was modified.", 8, , "(getdate())", , , "datetime" _
        , False, "ModifyDate" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("The last date/time this record was modified.") _
    > _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            If _ModifyDate = value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property


    ''' <summary>
    ''' Property PaymentPlanStatusSpecialUseCode
    ''' </summary>
    ''' <value></value>
    ''' <returns>Int16</returns>
    ''' <remarks>integer representing the special use for this status.  Vailid entries include ACTIVE = 0,DEFAULTED = 1,REINSTATED = 2,DELETED = 3,INACTIVE = 4</remarks>
    <DBColumn(True, DbType.Int16, False, "integer representing the special use for this status.  Vailid entries include ACTIVE = 0,DEFAULTED = 1,REINSTATED = 2,DELETED = 3,INACTIVE = 4", 2, , "", , , "smallint" _
        , False, "PaymentPlanStatusSpecialUseCode" _
    ) _
    , System.ComponentModel.Category("Database Fields") _
    , System.ComponentModel.Description("integer representing the special use for this status.  Vailid entries include ACTIVE = 0,DEFAULTED = 1,REINSTATED = 2,DELETED = 3,INACTIVE = 4") _
    > _
    Public Overridable Property PaymentPlanStatusSpecialUseCode() As Int16
        Get
            Return _PaymentPlanStatusSpecialUseCode
        End Get
        Set(ByVal value As Int16)
            ' This setter takes any Int16. The values listed in the remarks are not enforced
            ' here.
            If _PaymentPlanStatusSpecialUseCode = value Then Exit Property
            ValueChanged("PaymentPlanStatusSpecialUseCode", _PaymentPlanStatusSpecialUseCode, value)

            _PaymentPlanStatusSpecialUseCode = value

            If Not _bSuppressDirty Then RaiseEvent PaymentPlanStatusSpecialUseCodeChanged(Me, EventArgs.Empty)
        End Set
    End Property


#End Region

#Region "Foreign Keys"
    'Foreign Keys are keys in other tables that point back to the table represented by this class and may or may not have their own separate class in this layer
    'This chunk exposes getters for any other tables' classes that have a foreign key that points back to this table (tblPaymentPlanStatus). 

    ''' <summary>
    ''' Collection Class when listing tblPaymentPlanStatusActions based on the value of this Table's Primary Key - PaymentPlanStatusID PaymentPlanStatusID
    ''' </summary>
    ''' <value></value>
    ''' <returns>cPaymentPlanStatusActions</returns>
    ''' <remarks>Rows from dbo.tblPaymentPlanStatus (valid statuses for payment plans) for each PaymentPlanStatusID</remarks>
    <ForeignKeyTable("tblPaymentPlanStatusAction", "PaymentPlanStatusID", "tblPaymentPlanStatus", "PaymentPlanStatusID", True)> _
    <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblPaymentPlanStatus (valid statuses for payment plans) based on values of PaymentPlanStatusID ") _
    , System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property PaymentPlanStatusActions() As cPaymentPlanStatusActions
        Get
            ' The child collection is built once and cached until the PaymentPlanStatusID
            ' setter or Dispose clears it. Later reads return the same instance even if rows
            ' change in the database.
            If _FKT_PaymentPlanStatusActions Is Nothing Then
                'If something is loaded at the time of creation then populate based on those restrictions.  If NEW, we assume there are no rows in the relationship.
                _FKT_PaymentPlanStatusActions = New cPaymentPlanStatusActions(Me._DB_, Me._GlobalClass)

                ' An item with ID 0 or below has never been saved, so no query runs and the
                ' collection stays empty. It still gets its parent links below.
                If Me.ID > 0 Then
                    ' The key goes in as a parameter, not as concatenated text. The NOLOCK
                    ' hint lets SQL Server read rows that other transactions have not yet
                    ' committed.
                    Dim strSQL As String = "SELECT " & _FKT_PaymentPlanStatusActions.GetCSVListofDBFields() & " FROM " & _
                        _FKT_PaymentPlanStatusActions.GetTableName & " WITH (NOLOCK) WHERE PaymentPlanStatusID = @PaymentPlanStatusID"

                    Dim cmd As DbCommand = MyBase._DB.GetCommand(strSQL)
                    ' PaymentPlanStatusID and ID read the same field, so this parameter
                    ' matches the ID checked above.
                    cmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanStatusID", PaymentPlanStatusID))
                    Try
                        _FKT_PaymentPlanStatusActions.Load(cmd)
                    Catch
                        _FKT_PaymentPlanStatusActions = Nothing
                        Throw
                    Finally
                        ' The command is no longer needed once Load has filled the collection.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links are set whether or not rows were loaded, so an empty
                ' collection for a new item still points back to this status.
                _FKT_PaymentPlanStatusActions.ParentItem = Me
                _FKT_PaymentPlanStatusActions.ParentPaymentPlanStatus = Me

                ' InitChildClass runs after both parent links are set, so it sees a fully
                ' linked collection.
                InitChildClass(_FKT_PaymentPlanStatusActions)
            End If
            Return _FKT_PaymentPlanStatusActions
        End Get
    End Property
    Protected _FKT_PaymentPlanStatusActions As cPaymentPlanStatusActions = Nothing
#End Region

#Region "Common Routines"
    ''' <summary>
    ''' Dispose of this object instance.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class runs its dispose logic first. Afterwards the cached collection and
        ' any private globals are released. The collection itself is not disposed here.
        MyBase.Dispose(disposing)
        ' With the field cleared, a later read of PaymentPlanStatusActions would build and
        ' query a new collection.
        Me._FKT_PaymentPlanStatusActions = Nothing
        ' Clearing this makes GlobalClass fall back to CourtDataLayer.GlobalsShared after
        ' disposal.
        Me._GlobalClass = Nothing
    End Sub

#End Region

End Class
#End Region


#End Region 'Business Layer Table Specific Classes - Do not change anything in the classes above this point.
