Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblRestitutionDetail: one field per column that cRestitutionDetail and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblRestitutionDetail", _
              "tblRestitutionDetail", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cRestitutionDetail", _
              CollectionClassName:="cRestitutionDetails", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblRestitutionDetail Table")> _
Public MustInherit Class cBaseRestitutionDetail
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor was given one other than GlobalsShared. It stays
    ''' Nothing otherwise, and GlobalClass then falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Same text as SingleClassName in the FENRIZATableInfo attribute, so callers can read the
    ''' class name without reflection.
    ''' </summary>
    Public Const S_CLASS_NAME As String = "cRestitutionDetail"
    ''' <summary>
    ''' Backing field for both ID and RestitutionDetailID, so the two properties always return the
    ''' same value.
    ''' </summary>
    Protected _RestitutionDetailID As Integer = 0
    ''' <summary>
    ''' Every field starts at zero or String.Empty, and a new row keeps these values until it is
    ''' loaded or set.
    ''' </summary>
    Protected _RestitutionID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _AmountOutstanding As Decimal = 0D
    Protected _AmountPaid As Integer = 0
    Protected _PaymentPriority As Integer = 0
    Protected _RestitutionAmount As Decimal = 0D
    Protected _RestitutionType As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An instance-level global wins. With the parameterless constructor, or after Dispose,
            ' this returns GlobalsShared.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' MyBase.New receives pDB first. The local overrides follow, and Init runs last, so Init can
    ''' already see _GlobalClass and _DB_.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing stores nothing here, and both cases resolve to the
        ' shared global through GlobalClass.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is set only for a non-shared, non-Nothing database. Otherwise whatever MyBase.New
        ' did with pDB stands.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' No instance global or database is stored here, so Init and GlobalClass work against the
    ''' shared instances.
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
    Public Overridable ReadOnly Property ParentRestitutionDetails() As cRestitutionDetails
        Get
            ' A Nothing parent gives Nothing. A parent collection of any other type throws
            ' InvalidCastException from CType.
            Return CType(Me.ParentCollection, cRestitutionDetails)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _RestitutionDetailID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the shared key field directly, without ValueChanged or
            ' RestitutionDetailIDChanged, unlike the RestitutionDetailID setter.
            _RestitutionDetailID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RestitutionDetailID" field changes.</summary>
    Public Event RestitutionDetailIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="RestitutionDetailID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RestitutionDetailID")> _
    Public Overridable Property RestitutionDetailID() As Integer
        Get
            Return _RestitutionDetailID
        End Get
        Set(ByVal Value As Integer)
            ' Each field setter follows the same pattern. An equal value returns with no side
            ' effects, so assigning 5 twice records one change.
            If _RestitutionDetailID <> Value Then
                ' ValueChanged is called before the assignment so it receives both old and new
                ' values. It runs even when _bSuppressDirty is set, because that flag only
                ' suppresses the event.
                Me.ValueChanged("RestitutionDetailID", _RestitutionDetailID, Value)
                _RestitutionDetailID = Value
                ' With _bSuppressDirty True the field and ValueChanged are still updated, but
                ' listeners to RestitutionDetailIDChanged are not told.
                If Not Me._bSuppressDirty Then
                    RaiseEvent RestitutionDetailIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RestitutionID" field changes.</summary>
    Public Event RestitutionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="RestitutionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RestitutionID")> _
    Public Overridable Property RestitutionID() As Integer
        Get
            Return _RestitutionID
        End Get
        Set(ByVal Value As Integer)
            ' The setter takes any Int32, including 0 and negatives, with no check that a matching
            ' restitution exists.
            If _RestitutionID <> Value Then
                Me.ValueChanged("RestitutionID", _RestitutionID, Value)
                _RestitutionID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RestitutionIDChanged(Me, System.EventArgs.Empty)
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
            ' As with RestitutionID, no range or existence check is made, and 0 is also the unset
            ' default.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AmountOutstanding" field changes.</summary>
    Public Event AmountOutstandingChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="AmountOutstanding", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountOutstanding")> _
    Public Overridable Property AmountOutstanding() As Decimal
        Get
            Return _AmountOutstanding
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale. With 12.5 held, assigning 12.50 compares equal, so
            ' no change is recorded and no event is raised.
            If _AmountOutstanding <> Value Then
                Me.ValueChanged("AmountOutstanding", _AmountOutstanding, Value)
                _AmountOutstanding = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AmountOutstandingChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AmountPaid" field changes.</summary>
    Public Event AmountPaidChanged As System.EventHandler

    ''' <summary>
    ''' Unlike the two Decimal amounts, this is an Integer mapped to an int column, so it carries
    ''' whole units only.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="AmountPaid", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AmountPaid")> _
    Public Overridable Property AmountPaid() As Integer
        Get
            Return _AmountPaid
        End Get
        Set(ByVal Value As Integer)
            ' Setting AmountPaid does not touch AmountOutstanding or RestitutionAmount, because
            ' this class keeps the amount fields independent.
            If _AmountPaid <> Value Then
                Me.ValueChanged("AmountPaid", _AmountPaid, Value)
                _AmountPaid = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AmountPaidChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPriority" field changes.</summary>
    Public Event PaymentPriorityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PaymentPriority", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPriority")> _
    Public Overridable Property PaymentPriority() As Integer
        Get
            Return _PaymentPriority
        End Get
        Set(ByVal Value As Integer)
            ' Any Int32 is accepted, and the class neither checks uniqueness nor applies any
            ' ordering rule to priorities.
            If _PaymentPriority <> Value Then
                Me.ValueChanged("PaymentPriority", _PaymentPriority, Value)
                _PaymentPriority = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPriorityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RestitutionAmount" field changes.</summary>
    Public Event RestitutionAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="RestitutionAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmount")> _
    Public Overridable Property RestitutionAmount() As Decimal
        Get
            Return _RestitutionAmount
        End Get
        Set(ByVal Value As Decimal)
            ' RestitutionAmount and AmountOutstanding are separate columns, and nothing in this
            ' class derives one from the other.
            If _RestitutionAmount <> Value Then
                Me.ValueChanged("RestitutionAmount", _RestitutionAmount, Value)
                _RestitutionAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RestitutionAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RestitutionType" field changes.</summary>
    Public Event RestitutionTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="RestitutionType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RestitutionType")> _
    Public Overridable Property RestitutionType() As String
        Get
            Return _RestitutionType
        End Get
        Set(ByVal Value As String)
            ' The VB string <> operator treats Nothing and String.Empty as equal. So assigning
            ' Nothing while the field holds "" does nothing, and the field stays "". The value is
            ' also not trimmed or checked against the 255 length in DBColumn.
            If _RestitutionType <> Value Then
                ' The old value passed here can be String.Empty but never Nothing on a fresh row,
                ' since the field starts as String.Empty.
                Me.ValueChanged("RestitutionType", _RestitutionType, Value)
                _RestitutionType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RestitutionTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first. Clearing _GlobalClass afterwards makes later GlobalClass reads
    ''' return GlobalsShared rather than the instance global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
