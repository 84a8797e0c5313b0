Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblJurisdiction: one field per column that cJurisdiction and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblJurisdiction", _
              "tblJurisdiction", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cJurisdiction", _
              CollectionClassName:="cJurisdictions", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblJurisdiction Table")> _
Partial Public MustInherit Class cBaseJurisdiction
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing when the instance uses the shared cGlobal, so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and JurisdictionID; it is 0 until one of them sets it.
    ''' </summary>
    Protected _JurisdictionID As Integer = 0
    Protected _JurisdictionCode As String = String.Empty
    Protected _JurisdictionName As String = String.Empty
    Protected _UserCode As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' GlobalsShared is read on each call and not cached, so instances without their own
            ' cGlobal follow whatever GlobalsShared holds at that moment.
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
        ' Only a non-null cGlobal that differs from the shared one is kept. Passing Nothing or
        ' GlobalsShared leaves _GlobalClass as Nothing, and GlobalClass behaves the same either
        ' way.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database follows the same rule: this constructor assigns _DB_ only for a non-null
        ' FENRIZADataBase that is not DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both assignments, so it already sees any instance-specific cGlobal and
        ' database.
        Me.Init()
    End Sub

    Public Sub New()
        ' No cGlobal is stored, so GlobalClass returns GlobalsShared unless a subclass sets
        ' _GlobalClass.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentJurisdictions() As cJurisdictions
        Get
            ' CType gives Nothing when there is no parent collection, and throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(Me.ParentCollection, cJurisdictions)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _JurisdictionID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the same field as JurisdictionID but skips the equality check, ValueChanged
            ' and JurisdictionIDChanged. A change made through ID is therefore neither passed to
            ' ValueChanged nor announced.
            _JurisdictionID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JurisdictionID" field changes.</summary>
    Public Event JurisdictionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="JurisdictionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JurisdictionID")> _
    Public Overridable Property JurisdictionID() As Integer
        Get
            Return _JurisdictionID
        End Get
        Set(ByVal Value As Integer)
            ' Compares with the current key first, so reassigning the same ID is a no-op. On a
            ' change, ValueChanged gets the old ID before the field is overwritten.
            If _JurisdictionID <> Value Then
                Me.ValueChanged("JurisdictionID", _JurisdictionID, Value)
                _JurisdictionID = Value
                ' When _bSuppressDirty is set, the new value is still stored and passed to
                ' ValueChanged; only the event is skipped.
                If Not Me._bSuppressDirty Then
                    RaiseEvent JurisdictionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JurisdictionCode" field changes.</summary>
    Public Event JurisdictionCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="JurisdictionCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JurisdictionCode")> _
    Public Overridable Property JurisdictionCode() As String
        Get
            Return _JurisdictionCode
        End Get
        Set(ByVal Value As String)
            ' Nothing and String.Empty compare equal in VB, so assigning Nothing over the initial
            ' String.Empty counts as no change and leaves the field empty.
            If _JurisdictionCode <> Value Then
                Me.ValueChanged("JurisdictionCode", _JurisdictionCode, Value)
                _JurisdictionCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JurisdictionCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JurisdictionName" field changes.</summary>
    Public Event JurisdictionNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="JurisdictionName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JurisdictionName")> _
    Public Overridable Property JurisdictionName() As String
        Get
            Return _JurisdictionName
        End Get
        Set(ByVal Value As String)
            ' Once the name is non-empty, assigning Nothing is a change: ValueChanged gets the old
            ' name and Nothing, and the field then holds Nothing rather than String.Empty.
            If _JurisdictionName <> Value Then
                Me.ValueChanged("JurisdictionName", _JurisdictionName, Value)
                _JurisdictionName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JurisdictionNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "UserCode" field changes.</summary>
    Public Event UserCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="UserCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserCode")> _
    Public Overridable Property UserCode() As String
        Get
            Return _UserCode
        End Get
        Set(ByVal Value As String)
            ' Same order as the other string setters: old and new values go to ValueChanged, then
            ' the store, then UserCodeChanged unless suppressed.
            If _UserCode <> Value Then
                Me.ValueChanged("UserCode", _UserCode, Value)
                _UserCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent UserCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, then the reference is cleared; afterwards GlobalClass returns
        ' GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
