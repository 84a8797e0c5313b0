Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblFeeDisbursement: one field per column that cFeeDisbursement and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblFeeDisbursement", _
              "tblFeeDisbursement", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cFeeDisbursement", _
              CollectionClassName:="cFeeDisbursements", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblFeeDisbursement Table")> _
Public MustInherit Class cBaseFeeDisbursement
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    Protected _FeeDisbursementID As Integer = 0
    Protected _FeeID As Integer = 0
    Protected _MasterGLID As Integer = 0
    Protected _EndEffectiveDate As Date = Date.MinValue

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

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentFeeDisbursements() As cFeeDisbursements
        Get
            Return CType(Me.ParentCollection, cFeeDisbursements)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _FeeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            _FeeDisbursementID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeDisbursementID" field changes.</summary>
    Public Event FeeDisbursementIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="FeeDisbursementID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeDisbursementID")> _
    Public Overridable Property FeeDisbursementID() As Integer
        Get
            Return _FeeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            If _FeeDisbursementID <> Value Then
                Me.ValueChanged("FeeDisbursementID", _FeeDisbursementID, Value)
                _FeeDisbursementID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeDisbursementIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeID" field changes.</summary>
    Public Event FeeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="FeeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID")> _
    Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)
            If _FeeID <> Value Then
                Me.ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MasterGLID" field changes.</summary>
    Public Event MasterGLIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="MasterGLID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal Value As Integer)
            If _MasterGLID <> Value Then
                Me.ValueChanged("MasterGLID", _MasterGLID, Value)
                _MasterGLID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MasterGLIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EndEffectiveDate" field changes.</summary>
    Public Event EndEffectiveDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="EndEffectiveDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate")> _
    Public Overridable Property EndEffectiveDate() As Date
        Get
            Return _EndEffectiveDate
        End Get
        Set(ByVal Value As Date)
            If _EndEffectiveDate <> Value Then
                Me.ValueChanged("EndEffectiveDate", _EndEffectiveDate, Value)
                _EndEffectiveDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EndEffectiveDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
