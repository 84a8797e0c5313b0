Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblComplianceTypeDocketCode: one field per column that cComplianceTypeDocketCode and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblComplianceTypeDocketCode", _
              "tblComplianceTypeDocketCode", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cComplianceTypeDocketCode", _
              CollectionClassName:="cComplianceTypeDocketCodes", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblComplianceTypeDocketCode Table")> _
Public MustInherit Class cBaseComplianceTypeDocketCode
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Per-instance cGlobal, left Nothing when the constructor gets Nothing or the shared instance,
    ''' so GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field read and written by both ID and ComplianceTypeDocketCodeID, so the two
    ''' properties always agree; it is 0 until one of them or a loader sets it.
    ''' </summary>
    Protected _ComplianceTypeDocketCodeID As Integer = 0
    ''' <summary>
    ''' These defaults (False and 0) stay in place until a setter assigns a different value.
    ''' </summary>
    Protected _CompleteComplianceOnDocketCreated As Boolean = False
    Protected _ComplianceTypeID As Integer = 0
    Protected _DocketCodeID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' For example, New(db, GlobalsShared) leaves _GlobalClass Nothing, so GlobalsShared is
            ' returned here, while New(db, otherGlobal) returns otherGlobal. After Dispose clears
            ' the field, the shared instance is returned again.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' pDB goes into _DB_ only when it is neither Nothing nor DataBaseShared, which matches the
    ''' rule applied to pGlobal.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called after both references are stored, so anything it reads through
        ' GlobalClass or _DB_ sees the values passed in.
        Me.Init()
    End Sub

    ''' <summary>
    ''' No per-instance cGlobal is stored here, so GlobalClass returns GlobalsShared for rows built
    ''' this way.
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
    Public Overridable ReadOnly Property ParentComplianceTypeDocketCodes() As cComplianceTypeDocketCodes
        Get
            ' When there is no parent, Nothing is returned. CType throws InvalidCastException if
            ' ParentCollection holds a collection of some other type.
            Return CType(Me.ParentCollection, cComplianceTypeDocketCodes)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ComplianceTypeDocketCodeID
        End Get
        Set(ByVal Value As Integer)
            ' This writes the backing field directly. Unlike the ComplianceTypeDocketCodeID
            ' setter, it makes no ValueChanged call and raises no change event.
            _ComplianceTypeDocketCodeID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ComplianceTypeDocketCodeID" field changes.</summary>
    Public Event ComplianceTypeDocketCodeIDChanged As System.EventHandler

    ''' <summary>
    ''' The DBColumn attribute marks this as the primary key column. It is the only column in this
    ''' class with PrimaryKey:=True.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ComplianceTypeDocketCodeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ComplianceTypeDocketCodeID")> _
    Public Overridable Property ComplianceTypeDocketCodeID() As Integer
        Get
            Return _ComplianceTypeDocketCodeID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing. Otherwise ValueChanged receives the old
            ' value before the field is overwritten, so changing 5 to 7 passes 5 and then 7.
            If _ComplianceTypeDocketCodeID <> Value Then
                Me.ValueChanged("ComplianceTypeDocketCodeID", _ComplianceTypeDocketCodeID, Value)
                _ComplianceTypeDocketCodeID = Value
                ' The change event fires only when _bSuppressDirty is False. The field update and
                ' the ValueChanged call happen either way.
                If Not Me._bSuppressDirty Then
                    RaiseEvent ComplianceTypeDocketCodeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CompleteComplianceOnDocketCreated" field changes.</summary>
    Public Event CompleteComplianceOnDocketCreatedChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="CompleteComplianceOnDocketCreated", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CompleteComplianceOnDocketCreated")> _
    Public Overridable Property CompleteComplianceOnDocketCreated() As Boolean
        Get
            Return _CompleteComplianceOnDocketCreated
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the flag to its current value skips both ValueChanged and the event. A real
            ' flip, such as False to True, passes False as the old value.
            If _CompleteComplianceOnDocketCreated <> Value Then
                Me.ValueChanged("CompleteComplianceOnDocketCreated", _CompleteComplianceOnDocketCreated, Value)
                _CompleteComplianceOnDocketCreated = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CompleteComplianceOnDocketCreatedChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ComplianceTypeID" field changes.</summary>
    Public Event ComplianceTypeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ComplianceTypeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ComplianceTypeID")> _
    Public Overridable Property ComplianceTypeID() As Integer
        Get
            Return _ComplianceTypeID
        End Get
        Set(ByVal Value As Integer)
            ' The compare, record, assign and raise sequence is the same as for the key column,
            ' and only a different value reaches ValueChanged.
            If _ComplianceTypeID <> Value Then
                Me.ValueChanged("ComplianceTypeID", _ComplianceTypeID, Value)
                _ComplianceTypeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ComplianceTypeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DocketCodeID" field changes.</summary>
    Public Event DocketCodeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="DocketCodeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
    Public Overridable Property DocketCodeID() As Integer
        Get
            Return _DocketCodeID
        End Get
        Set(ByVal Value As Integer)
            ' ValueChanged is called before the assignment, because after it the old DocketCodeID
            ' would be lost.
            If _DocketCodeID <> Value Then
                Me.ValueChanged("DocketCodeID", _DocketCodeID, Value)
                _DocketCodeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DocketCodeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, and then the per-instance cGlobal reference is dropped. Any
        ' later GlobalClass read returns GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
